Option Strict Off
Option Explicit On
Imports ComVectorLib1
Imports XpaCore.XpaSdsdbmConstants
Imports Types

Partial Module modBackwardsCompatibility
    ''' <summary>
    ''' Rewrites the destination menu tables for the older layout. Label text comes from the ID
    ''' table, and window numbers are shifted or pinned. Records are matched by position, so the
    ''' source and destination menu tables must hold the same labels in the same record order.
    ''' </summary>
    Private Sub MenuFromBlue(ByVal srcProvider As Iprovider, ByVal destProvider As Iprovider)
        'NOTE: Why was only this subset of menu labels selected for translation???

        Dim cvMapTransTbl As clsCol
        Dim fldMenuWindowId As IdbField
        Dim fldIdMenuLabelId As IdbField
        Dim iDestIdx As Integer
        Dim srcPartition As IdbPartition
        Dim iMenuLabelID As Integer
        Dim itmStringTable As IdbItem
        Dim iCount As Integer
        Dim destPartition As IdbPartition

        srcPartition = srcProvider.HeadPartition
        destPartition = destProvider.HeadPartition

        ' Window IDs are written into the destination table, but label IDs are read from the
        ' source table. A record index found in one is used directly in the other.
        fldMenuWindowId = destPartition.Items(5).Fields("DSDBM_MENU_WINDOW_ID")
        fldIdMenuLabelId = srcPartition.Items(5).Fields("DSDBM_MENU_LABEL_ID")
        cvMapTransTbl = New clsCol
        ' Keys are menu label IDs as strings and items are label texts, so the lookups below go by
        ' CStr(ID).
        PopulateTranslationCollectionIDIdx(cvMapTransTbl)

        'ValueToText translation
        '.... not reversable !

        itmStringTable = destPartition.Items(5)
        ' The bound comes from the destination record count, yet each ID is read from the source
        ' field at the same index. The source needs at least this many records.
        For iCount = 1 To itmStringTable.RecordCount Step 1
            iMenuLabelID = fldIdMenuLabelId.ValueLong(iCount)
            ' Labels with no entry in the table keep whatever string the destination already
            ' holds.
            If cvMapTransTbl.Exists(CStr(iMenuLabelID)) Then
                itmStringTable.Fields("DSDBM_MENU_STRING").ValueString(iCount) = CStr(cvMapTransTbl.Item(CStr(iMenuLabelID)))
            End If
        Next
        itmStringTable = Nothing

        'Entry points
        ' DSDBM_MENU_ENTRY_POINT_ID
        destPartition.Items(4).Fields("DSDBM_MENU_ENTRY_POINT_ID").ReplaceLong(107, 104)    'Main->Menu
        ' Each pass moves window number n to n - 3, for example 78 to 75 and 123 to 120. The
        ' passes count up, so a value one pass writes (81 becomes 78) is never a later pass's
        ' source and is not moved twice. Counting down would cascade, e.g. 123 to 120 to 117.
        For iDestIdx = 78 To 123 Step 1
            fldMenuWindowId.ReplaceLong(iDestIdx, iDestIdx - 3)
        Next
        ' Record 2 is set by position rather than by value, so it does not depend on what the
        ' replace above found.
        destPartition.Items(4).Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(2) = 104       'GroupSelect
        ' These fixed window numbers must be written after the shift loop. They fall inside
        ' 78..123, and if written first the loop would move them down by 3. FindLong returns 0
        ' when the label is missing, and that record is then left alone.
        iDestIdx = fldIdMenuLabelId.FindLong(145, 0)    'MainMenu-> Services
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 106
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(157, 0)    'MainMenu-> Security
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 107
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(161, 0)    'MainMenu->Security->Advanced
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 108
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(164, 0)    'MainMenu->Radio Settings->Extra Features
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 111
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(26, 0)     'MainMenu->RS->Alert Settings
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 118
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(32, 0)     'MainMenu->RS->Display Settings
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 112
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(36, 0)     'MainMenu->RS->Radio Info
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 113
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(37, 0)     'MainMenu->RS->Radio Info->Key Settings
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 114
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(42, 0)     'MainMenu->RS->Radio Info-Version Info
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 115
        End If
        iDestIdx = fldIdMenuLabelId.FindLong(178, 0)    'MainMenu->Diagnostics
        If iDestIdx > 0 Then
            fldMenuWindowId.ValueLong(iDestIdx) = 117
        End If
    End Sub

    ''' <summary>
    ''' Builds the reverse direction: the key is a node name and the item is the entry point
    ''' constant. Each key is the menu path with "_" between levels and a trailing number, and every
    ''' key must be distinct.
    ''' </summary>
    Private Function PopulateTranslationCollectionNodeIdx() As clsCol
        Dim col As New clsCol
        ' The invalid-label entry uses "_" plus the constant's own text as its key, so it cannot
        ' collide with a menu path key.
        col.Add(UICHWM_INVALID_MENULABEL_ID, "_" & UICHWM_INVALID_MENULABEL_ID)
        col.Add(UICHWM_MAIN_MENU_ENTRY_POINT, "MAIN MENU_107")
        col.Add(UICHWM_GROUP_SELECT_ENTRY_POINT, "GROUP SELECT_33")
        col.Add(UICHWM_MAIN_MENU_CHANNELS_ENTRY_POINT, "MAIN MENU_CHANNELS_12")
        col.Add(UICHWM_MAIN_MENU_ZONES_ENTRY_POINT, "MAIN MENU_ZONES_73")
        col.Add(UICHWM_MAIN_MENU_TALKGROUPS_ENTRY_POINT, "MAIN MENU_TALKGROUPS_80")

        col.Add(UICHWM_MAIN_MENU_SERVICES_ENTRY_POINT, "MAIN MENU_SERVICES_109")
        col.Add(UICHWM_MAIN_MENU_SERVICES_MESSAGES_ENTRY_POINT, "MAIN MENU_SERVICES_MESSAGES_81")
        col.Add(UICHWM_MAIN_MENU_SERVICES_STATUS_UPDATE_ENTRY_POINT, "MAIN MENU_SERVICES_STATUS UPDATE_82")
        col.Add(UICHWM_MAIN_MENU_SERVICES_STATUS_REQUEST_ENTRY_POINT, "MAIN MENU_SERVICES_STATUS REQUEST_83")
        col.Add(UICHWM_MAIN_MENU_SERVICES_SEND_CALL_ALERT_ENTRY_POINT, "MAIN MENU_SERVICES_SEND CALL ALERT_84")
        col.Add(UICHWM_MAIN_MENU_SERVICES_RADIO_CHECK_ENTRY_POINT, "MAIN MENU_SERVICES_RADIO CHECK_85")
        col.Add(UICHWM_MAIN_MENU_SERVICES_RADIO_MONITOR_ENTRY_POINT, "MAIN MENU_SERVICES_RADIO MONITOR_86")
        col.Add(UICHWM_MAIN_MENU_SERVICES_RADIO_INHIBIT_ENTRY_POINT, "MAIN MENU_SERVICES_RADIO INHIBIT_87")
        col.Add(UICHWM_MAIN_MENU_SERVICES_RADIO_UNINHIBIT_ENTRY_POINT, "MAIN MENU_SERVICES_RADIO UNINHIBIT_88")
        col.Add(UICHWM_MAIN_MENU_INDIVIDUAL_CALL_ENTRY_POINT, "MAIN MENU_INDIVIDUAL CALL_89")
        col.Add(UICHWM_MAIN_MENU_PRIORITY_CALL_ENTRY_POINT, "MAIN MENU_PRIORITY CALL_90")
        col.Add(UICHWM_MAIN_MENU_RECENT_CALLS_ENTRY_POINT, "MAIN MENU_RECENT CALLS_91")

        col.Add(UICHWM_MAIN_MENU_SECURITY_ENTRY_POINT, "MAIN MENU_SECURITY_110")
        col.Add(UICHWM_MAIN_MENU_SECURITY_ENCRYPTION_ENTRY_POINT, "MAIN MENU_SECURITY_ENCRYPTION_93")
        col.Add(UICHWM_MAIN_MENU_SECURITY_CHANGE_ALL_ENTRY_POINT, "MAIN MENU_SECURITY_CHANGE ALL_94")
        col.Add(UICHWM_MAIN_MENU_SECURITY_PRESET_KEYS_ENTRY_POINT, "MAIN MENU_SECURITY_PRESET KEYS_95")
        col.Add(UICHWM_MAIN_MENU_SECURITY_ADVANCED_ENTRY_POINT, "MAIN MENU_SECURITY_ADVANCED_111")
        col.Add(UICHWM_MAIN_MENU_SECURITY_ADVANCED_ZEROIZE_KEY_ENTRY_POINT, "MAIN MENU_SECURITY_ADVANCED_ZEROIZE KEY_96")
        col.Add(UICHWM_MAIN_MENU_SECURITY_ADVANCED_ZEROIZE_ALL_ENTRY_POINT, "MAIN MENU_SECURITY_ADVANCED_ZEROIZE ALL_97")

        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_112")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_FUNCTIONS_113")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_LOW_POWER_TX_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_FUNCTIONS_LOW POWER TX_32")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_MONITOR_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_FUNCTIONS_MONITOR_34")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_LOCK_RADIO_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_FUNCTIONS_LOCK RADIO_31")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_SQUELCH_OVERRIDE_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_FUNCTIONS_SQUELCH_66")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_EXTRA_FEATURES_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_EXTRA FEATURES_114")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_EXTRA_FEATURES_LONEWORKER_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_EXTRA FEATURES_LONEWORKER_98")

        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_121")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_INDICATOR_LEVEL_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_INDICATOR LEVEL_3")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_KEYPRESS_TONES_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_KEYPRESS TONES_29")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_QUIET_OPERATION_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_QUIET OPERATION_61")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_SILENT_OPERATION_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_SILENT OPERATION_65")


        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_115")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_BACKLIGHTING_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_BACKLIGHTING_5")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_BACKLIGHT_LEVEL_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_BACKLIGHT LEVEL_4")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_CONTRAST_ADJUST_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_CONTRAST ADJUST_13")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_TALK_PARTY_ID_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_TALK PARTY ID_99")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_RSSI_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_RSSI_108")

        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_116")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_117")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_1_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 1_18")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_2_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 2_19")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_3_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 3_20")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_4_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 4_21")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_5_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 5_100")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_6_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 6_101")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_118")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_RADIO_FW_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_RADIO FW_69")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_RADIO_HW_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_RADIO HW_70")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_HEAD_FW_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_HEAD FW_26")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_HEAD_HW_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_HEAD HW_27")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_BATTERY_INFO_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_BATTERY INFO_78")
        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_RADIO_ID_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_RADIO INFO_RADIO ID_79")

        col.Add(UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_SET_SCAN_KEY_ENTRY_POINT, "MAIN MENU_RADIO SETTINGS_FUNCTIONS_SET SCAN KEY_62")

        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_120")
        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_TX_1011_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_TX 1011_122")
        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_RX_1011_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_RX 1011_103")
        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_DISPLAY_FREQ_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_DISPLAY FREQ_104")
        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_QOS_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_QOS_105")
        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_RSSI_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_RSSI_106")


        col.Add(UICHWM_GROUP_SELECT_GROUP_MEMBERSHIP_ENTRY_POINT, "GROUP SELECT_GROUP MEMBERSHIP_63")
        col.Add(UICHWM_GROUP_SELECT_ADD_CHANNEL_ENTRY_POINT, "GROUP SELECT_ADD CHANNEL_2")
        col.Add(UICHWM_GROUP_SELECT_DELETE_CHANNEL_ENTRY_POINT, "GROUP SELECT_DELETE CHANNEL_15")
        col.Add(UICHWM_GROUP_SELECT_CHANGE_TRANSMIT_CHAN_ENTRY_POINT, "GROUP SELECT_CHANGE TRANSMIT CHAN_11")
        col.Add(UICHWM_GROUP_SELECT_CHANGE_PRIORITY_1_ENTRY_POINT, "GROUP SELECT_CHANGE PRIORITY 1_8")
        col.Add(UICHWM_GROUP_SELECT_CHANGE_PRIORITY_2_ENTRY_POINT, "GROUP SELECT_CHANGE PRIORITY 2_9")

        col.Add(UICHWM_MAIN_MENU_DIAGNOSTICS_TX_CAL_ENTRY_POINT, "MAIN MENU_DIAGNOSTICS_TX CAL_102")

        col.Add(UICHWM_MAIN_MENU_SECURITY_CHANGE_KEYSET_ENTRY_POINT, "MAIN MENU_SECURITY_CHANGE KEYSET_125")
        col.Add(UICHWM_MAIN_MENU_SECURITY_OTAR_ENTRY_POINT, "MAIN MENU_SECURITY_OTAR_126")
        col.Add(UICHWM_MAIN_MENU_SECURITY_OTAR_REKEY_REQUEST_ENTRY_POINT, "MAIN MENU_SECURITY_OTAR_REKEY REQUEST_127")

        Return col
    End Function

    ''' <summary>
    ''' Shortens the longer label texts of the other format to the names used here. The match
    ''' ignores case because the input is upper-cased first, so every Case literal must itself be
    ''' upper case.
    ''' </summary>
    Private Function MenuMassage(ByVal strMenuString As String) As String
        'Return MenuMassages comming back from the MrBlue
        Select Case UCase(strMenuString)
            Case "TRANSMIT 1011 TEST TO"
                Return "Tx 1011"
            Case "RECEIVE BER"
                Return "Rx 1011"
            Case "DISPLAT FREQUENCY"
                Return "Display Freq"
            Case "FUNCTION SETTINGS"
                Return "Functions"
            Case "LOW POWER TRANSMIT"
                Return "Low power Tx"
            Case "SQUELCH OVERRIDE"
                Return "Squelch"
            Case "SPECIAL FEATURES"
                Return "Extra features"
            Case "INDICATOR VOLUME"
                Return "Indicator level"
            Case "BACKLIGHTING LEVEL"
                Return "Backlight level"
            Case "TALKING PARTY ID"
                Return "Talk Party ID"
            Case "RADIO INFORMATION"
                Return "Radio info"
            Case "VERSION INFORMATION"
                Return "Version info"
            Case "BATTERY INFORMATION"
                Return "Battery info"
            Case "EXTERNAL KEY 1"
                Return "Function key 5"
            Case "EXTERNAL KEY 2"
                Return "Function key 6"
            Case "SCAN KEY SCANS"
                Return "Set scan key"
            ' Anything unmatched is returned exactly as passed in, with its original casing, not
            ' upper-cased.
            Case Else
                Return strMenuString
        End Select
    End Function

    ''' <summary>
    ''' Fills col with the label text as item and the menu label ID as key. MenuFromBlue reads it
    ''' with Exists and Item keyed by CStr(ID), so each ID gives exactly one text.
    ''' </summary>
    Private Sub PopulateTranslationCollectionIDIdx(ByVal col As clsCol)
        '$FEATURE#8923 : There are differences in the MENU strings for TM8000 & TM9000. Menu numbers are not
        'changed, only menu names differ amongst versions ("NAME CHANGES AMONGST VERSIONS -OK"). All strings
        'follow TM9000.

        'NOTE: TID_MENU_LABEL_0 is an added menu item required for UICHWM to do 
        '       correct UICHWM TID labels translation.

        col.Add("", CStr(UICHWM_INVALID_MENULABEL_ID))
        ' Texts may repeat across keys, as "RSSI" does below, because lookups go by ID and never
        ' by text.
        col.Add("Main menu", UICHWM_MAIN_MENU_ENTRY_POINT)
        col.Add("Group select", UICHWM_GROUP_SELECT_ENTRY_POINT)
        col.Add("Channels", UICHWM_MAIN_MENU_CHANNELS_ENTRY_POINT)
        col.Add("Zones", UICHWM_MAIN_MENU_ZONES_ENTRY_POINT)
        col.Add("Talkgroups", UICHWM_MAIN_MENU_TALKGROUPS_ENTRY_POINT)

        col.Add("Services", UICHWM_MAIN_MENU_SERVICES_ENTRY_POINT)
        col.Add("Messages", UICHWM_MAIN_MENU_SERVICES_MESSAGES_ENTRY_POINT)
        col.Add("Status update", UICHWM_MAIN_MENU_SERVICES_STATUS_UPDATE_ENTRY_POINT)
        col.Add("Status request", UICHWM_MAIN_MENU_SERVICES_STATUS_REQUEST_ENTRY_POINT)
        col.Add("Send call alert", UICHWM_MAIN_MENU_SERVICES_SEND_CALL_ALERT_ENTRY_POINT)
        col.Add("Radio check", UICHWM_MAIN_MENU_SERVICES_RADIO_CHECK_ENTRY_POINT)
        col.Add("Radio monitor", UICHWM_MAIN_MENU_SERVICES_RADIO_MONITOR_ENTRY_POINT)
        col.Add("Radio inhibit", UICHWM_MAIN_MENU_SERVICES_RADIO_INHIBIT_ENTRY_POINT)
        col.Add("Radio uninhibit", UICHWM_MAIN_MENU_SERVICES_RADIO_UNINHIBIT_ENTRY_POINT)
        col.Add("Individual call", UICHWM_MAIN_MENU_INDIVIDUAL_CALL_ENTRY_POINT)
        col.Add("Priority call", UICHWM_MAIN_MENU_PRIORITY_CALL_ENTRY_POINT)
        col.Add("Recent calls", UICHWM_MAIN_MENU_RECENT_CALLS_ENTRY_POINT)

        col.Add("Security", UICHWM_MAIN_MENU_SECURITY_ENTRY_POINT)
        col.Add("Encryption", UICHWM_MAIN_MENU_SECURITY_ENCRYPTION_ENTRY_POINT)
        col.Add("Change all", UICHWM_MAIN_MENU_SECURITY_CHANGE_ALL_ENTRY_POINT)
        col.Add("Preset keys", UICHWM_MAIN_MENU_SECURITY_PRESET_KEYS_ENTRY_POINT)
        col.Add("Advanced", UICHWM_MAIN_MENU_SECURITY_ADVANCED_ENTRY_POINT)
        col.Add("Zeroize key", UICHWM_MAIN_MENU_SECURITY_ADVANCED_ZEROIZE_KEY_ENTRY_POINT)
        col.Add("Zeroize all", UICHWM_MAIN_MENU_SECURITY_ADVANCED_ZEROIZE_ALL_ENTRY_POINT)

        col.Add("Radio settings", UICHWM_MAIN_MENU_RADIO_SETTINGS_ENTRY_POINT)
        ' Several of these texts are the short forms MenuMassage produces, such as "Functions",
        ' "Low power Tx" and "Squelch". Renaming one here without changing the other lets the two
        ' directions disagree.
        col.Add("Functions", UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_ENTRY_POINT)
        col.Add("Low power Tx", UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_LOW_POWER_TX_ENTRY_POINT)
        col.Add("Monitor", UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_MONITOR_ENTRY_POINT)
        col.Add("Lock radio", UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_LOCK_RADIO_ENTRY_POINT)
        col.Add("Squelch", UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_SQUELCH_OVERRIDE_ENTRY_POINT)
        col.Add("Extra features", UICHWM_MAIN_MENU_RADIO_SETTINGS_EXTRA_FEATURES_ENTRY_POINT)
        col.Add("Loneworker", UICHWM_MAIN_MENU_RADIO_SETTINGS_EXTRA_FEATURES_LONEWORKER_ENTRY_POINT)

        col.Add("Alert settings", UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_ENTRY_POINT)
        col.Add("Indicator level", UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_INDICATOR_LEVEL_ENTRY_POINT)
        col.Add("Keypress tones", UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_KEYPRESS_TONES_ENTRY_POINT)
        col.Add("Quiet operation", UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_QUIET_OPERATION_ENTRY_POINT)
        col.Add("Silent operation", UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_SILENT_OPERATION_ENTRY_POINT)

        col.Add("Display settings", UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_ENTRY_POINT)
        col.Add("Backlighting", UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_BACKLIGHTING_ENTRY_POINT)
        col.Add("Backlight level", UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_BACKLIGHT_LEVEL_ENTRY_POINT)
        col.Add("Contrast adjust", UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_CONTRAST_ADJUST_ENTRY_POINT)
        col.Add("Talk Party ID", UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_TALK_PARTY_ID_ENTRY_POINT)
        col.Add("RSSI", UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_RSSI_ENTRY_POINT)

        col.Add("Radio info", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_ENTRY_POINT)
        col.Add("Key settings", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_ENTRY_POINT)
        col.Add("Function key 1", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_1_ENTRY_POINT)
        col.Add("Function key 2", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_2_ENTRY_POINT)
        col.Add("Function key 3", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_3_ENTRY_POINT)
        col.Add("Function key 4", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_4_ENTRY_POINT)
        col.Add("Function key 5", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_5_ENTRY_POINT)
        col.Add("Function key 6", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_6_ENTRY_POINT)
        col.Add("Version info", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_ENTRY_POINT)
        col.Add("Radio FW", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_RADIO_FW_ENTRY_POINT)
        col.Add("Radio HW", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_RADIO_HW_ENTRY_POINT)
        col.Add("Head FW", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_HEAD_FW_ENTRY_POINT)
        col.Add("Head HW", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_HEAD_HW_ENTRY_POINT)
        col.Add("Battery info", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_BATTERY_INFO_ENTRY_POINT)
        col.Add("Radio ID", UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_RADIO_ID_ENTRY_POINT)

        col.Add("Set scan key", UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_SET_SCAN_KEY_ENTRY_POINT)

        col.Add("Diagnostics", UICHWM_MAIN_MENU_DIAGNOSTICS_ENTRY_POINT)
        col.Add("Tx 1011", UICHWM_MAIN_MENU_DIAGNOSTICS_TX_1011_ENTRY_POINT)
        col.Add("Rx 1011", UICHWM_MAIN_MENU_DIAGNOSTICS_RX_1011_ENTRY_POINT)
        col.Add("Display freq", UICHWM_MAIN_MENU_DIAGNOSTICS_DISPLAY_FREQ_ENTRY_POINT)
        col.Add("QoS", UICHWM_MAIN_MENU_DIAGNOSTICS_QOS_ENTRY_POINT)
        ' A second "RSSI" text, kept apart from the display settings one by its distinct ID key.
        col.Add("RSSI", UICHWM_MAIN_MENU_DIAGNOSTICS_RSSI_ENTRY_POINT)

        col.Add("Group membership", UICHWM_GROUP_SELECT_GROUP_MEMBERSHIP_ENTRY_POINT)
        col.Add("Add channel", UICHWM_GROUP_SELECT_ADD_CHANNEL_ENTRY_POINT)
        col.Add("Delete channel", UICHWM_GROUP_SELECT_DELETE_CHANNEL_ENTRY_POINT)
        col.Add("Change transmit chan", UICHWM_GROUP_SELECT_CHANGE_TRANSMIT_CHAN_ENTRY_POINT)
        col.Add("Change priority 1", UICHWM_GROUP_SELECT_CHANGE_PRIORITY_1_ENTRY_POINT)
        col.Add("Change priority 2", UICHWM_GROUP_SELECT_CHANGE_PRIORITY_2_ENTRY_POINT)

        col.Add("Tx Cal", UICHWM_MAIN_MENU_DIAGNOSTICS_TX_CAL_ENTRY_POINT)

        col.Add("Change Keyset", UICHWM_MAIN_MENU_SECURITY_CHANGE_KEYSET_ENTRY_POINT)
        col.Add("OTAR", UICHWM_MAIN_MENU_SECURITY_OTAR_ENTRY_POINT)
        col.Add("Rekey Request", UICHWM_MAIN_MENU_SECURITY_OTAR_REKEY_REQUEST_ENTRY_POINT)

    End Sub
    ''' <summary>
    ''' Copies the editable scan group value record by record into the older format's field. Only
    ''' the field name differs between the formats, and the stored number is copied unchanged.
    ''' </summary>
    Private Sub MapEditableScanGroupsToMrBlue(ByVal objSrcProvider As Iprovider, _
                                              ByVal objDestProvider As Iprovider)

        Dim lngRecCount As Integer
        Dim fldSrc As IdbField
        Dim fldDest As IdbField
        Dim lngRecIdx As Integer

        'EditableScanGroups
        lngRecCount = objSrcProvider.Items(16).RecordCount
        ' Items(16) is taken from the provider itself, not from HeadPartition as the menu code
        ' does.
        fldSrc = objSrcProvider.Items(16).Fields("EditableScanGroup")
        fldDest = objDestProvider.Items(16).Fields("DSDBM_GROUP_EDITABLE_SCAN_GROUP")
        ' The bound is the source record count, so the destination table must already have at
        ' least that many records. Extra destination records keep their old values. An empty
        ' source copies nothing.
        For lngRecIdx = 1 To lngRecCount Step 1
            fldDest.ValueLong(lngRecIdx) = fldSrc.ValueLong(lngRecIdx)
        Next lngRecIdx
    End Sub
    ''' <summary>
    ''' The mirror of MapEditableScanGroupsToMrBlue with source and destination field names swapped.
    ''' Keep both field name pairs in step so a round trip returns the same values.
    ''' </summary>
    Private Sub MapEditableScanGroupsFromMrBlue(ByVal objSrcProvider As Iprovider, _
                                                ByVal objDestProvider As Iprovider)
        Dim lngRecCount As Integer
        Dim fldSrc As IdbField
        Dim fldDest As IdbField
        Dim lngRecIdx As Integer

        'EditableScanGroups
        lngRecCount = objSrcProvider.Items(16).RecordCount
        fldSrc = objSrcProvider.Items(16).Fields("DSDBM_GROUP_EDITABLE_SCAN_GROUP")
        fldDest = objDestProvider.Items(16).Fields("EditableScanGroup")
        ' The same bound applies: source count drives the loop, and destination records beyond it
        ' are left as they were.
        For lngRecIdx = 1 To lngRecCount Step 1
            fldDest.ValueLong(lngRecIdx) = fldSrc.ValueLong(lngRecIdx)
        Next lngRecIdx
    End Sub

End Module
