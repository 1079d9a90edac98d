Option Strict Off
Option Explicit On 

Imports XpaCore
Imports Types
Imports Garteno.Utilities
Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports System.Windows.Forms

Public Class cls3WaySelector

    ''' <summary>
    ''' The order here is the order of the packed DSDBM_3WAY_SWITCH_VALUES list: index 0 is position
    ''' A, 1 is B, 2 is C.
    ''' </summary>
    Protected _var3WayFields As String() = {"DSDBM_3WAY_SWITCH_VALUE_A", "DSDBM_3WAY_SWITCH_VALUE_B", "DSDBM_3WAY_SWITCH_VALUE_C"}
        
    Public Sub Get3WaySelectorValues(tier As Itier, derivedFieldId As String, recordNumber As Integer)
        Dim sourceItem As IDBItem = tier.CurrentProvider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI)
        Dim switchValues As VLong = sourceItem.Fields("DSDBM_3WAY_SWITCH_VALUES").ValueNumList(recordNumber)

        ' Per-position fields are filled only when the packed list has exactly three entries;
        ' otherwise they are left unchanged.
        If switchValues.Count = 3 Then
            Dim indexVariable As Integer
            For indexVariable = 0 To _var3WayFields.Length - 1
                ' Each packed entry is a zone record, as Set3WaySelectorValues stores it, and is turned
                ' back into that zone's id.
                sourceItem.Fields(_var3WayFields(indexVariable)).ValueLong(recordNumber) = tier.CurrentProvider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).Fields("ZoneId").ValueLong(switchValues(indexVariable))
            Next
        End If

        sourceItem = Nothing
    End Sub

    Public Sub Set3WaySelectorValues(tier As Itier, derivedFieldId As String, recordNumber As Integer)
        Dim targetItem As IDBItem = tier.CurrentProvider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI)
        Dim zoneIds As New VLong
        zoneIds.Capacity = _var3WayFields.Length - 1
        Dim index As Integer
        For index = 0 To _var3WayFields.Length - 1
            Dim switchValue As Integer = targetItem.Fields(_var3WayFields(index)).ValueLong(recordNumber)
            ' The list receives what FindLong returns for each position's zone id, not the id
            ' itself, in A, B, C order.
            zoneIds.Add(tier.CurrentProvider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).Fields("ZoneId").FindLong(switchValue))
        Next

        targetItem.Fields("DSDBM_3WAY_SWITCH_VALUES").ValueNumList(recordNumber) = zoneIds

        targetItem = Nothing
    End Sub

    Public Sub OnChangeZoneId(objTier As Itier, newValue As Integer, recordNumber As Integer)
        Dim provider As Iprovider = objTier.CurrentProvider

        If provider.Items.Exists(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI) Then
            ' The zone record must still hold the old id when this runs. If it already held
            ' newValue, the loop would find nothing to remap.
            Dim oldZoneId As Integer = provider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).Fields("ZoneID").ValueLong(recordNumber)
            Dim item As IDBItem = provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI)

            Dim fieldName As String
            For Each fieldName In _var3WayFields
                If item.Fields(fieldName).ValueLong(1) = oldZoneId Then
                    item.Fields(fieldName).ValueLong(1) = newValue
                End If
            Next

            item = Nothing

            ' The zone record takes the new id before the mode is applied, so positions are rebuilt
            ' from the zone list as it will stand.
            provider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).Fields("ZoneID").ValueLong(recordNumber) = newValue

            ' Positions may have just been renamed, so the zone assignment mode is applied again
            ' to keep them consistent with it.
            Dim assignment As iohp_portable3WayZoneAssignment_t = Get3WaySelectorZoneAssignment(objTier.CurrentProvider)
            AssignZonesTo3WaySelector(objTier, assignment)
        End If

        provider = Nothing
    End Sub

    ''' <summary>
    ''' The selector config item keeps its settings in record 1 only.
    ''' </summary>
    Private Function Get3WaySelectorAssignment(provider As Iprovider) As iohp_portable3WayAssignment_t
        Return provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)
    End Function

    Private Function Get3WaySelectorZoneAssignment(provider As Iprovider) As iohp_portable3WayZoneAssignment_t
        Return provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT").ValueLong(1)
    End Function

    ''' <summary>
    ''' This runs before the scanning and enabled-state fields are unpacked, so zone positions
    ''' reflect the zone list as read.
    ''' </summary>
    Public Sub OnPostReadProcessing(tier As Itier)
        'A TDP-369 fix. Call OnChangeZone() to calcualte the Zone assignment for 3 way zones 
        OnChangeZone(tier)
        Dim provider As Iprovider = tier.CurrentProvider

        If provider.Items.Exists(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI) Then

            'TDP-158 need this to process the details range. This dummy field is saving the Group number displayed by getGroupNumber
            Dim scanningZoneitem As IDBItem = provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI)

            ' The stored value is a group record number. The UI fields hold that group's zone id
            ' and group number, which OnPreWriteProcessing turns back into a record.
            Dim scanningGroupRecordNum As Integer = scanningZoneitem.Fields.Item("DSDBM_3WAY_SCANNING_GROUP").ValueLong(1)
            provider.Field("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1) = provider.Items(PCApps_Define.DSDBM_GROUP_MI).Fields("ZoneID").ValueLong(scanningGroupRecordNum)
            provider.Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1) = provider.Items(PCApps_Define.DSDBM_GROUP_MI).Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(scanningGroupRecordNum)

            ' The list must hold at least three entries, one per position in A, B, C order.
            Dim switchEnabledStateArray As VLong = provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE").ValueNumList(1)
            With provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI)
                .Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE_A").ValueLong(1) = switchEnabledStateArray.Item(0)
                .Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE_B").ValueLong(1) = switchEnabledStateArray.Item(1)
                .Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE_C").ValueLong(1) = switchEnabledStateArray.Item(2)
            End With
        End If
        provider = Nothing
    End Sub

    Public Sub OnPreWriteProcessing(tier As Itier)
        Dim provider As Iprovider = tier.CurrentProvider

        If provider.Items.Exists(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI) Then
            Dim zoneId As Integer = provider.Field("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1)
            Dim Group As Integer = provider.Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1)

            ' This reverses the post-read split: the zone id and group number pair is matched back
            ' to a group record.
            Dim scanningGroupRecordNum As Integer = provider.Items(PCApps_Define.DSDBM_GROUP_MI).FindMatch( _
                    {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {zoneId, Group}, MatchType.mtFirst)


            ' When no group matches, the previously stored record number is kept.
            If scanningGroupRecordNum > 0 Then
                provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SCANNING_GROUP").ValueLong(1) = scanningGroupRecordNum
            End If

        End If
        provider = Nothing

    End Sub
    

    ''' <summary>
    ''' Populate the 3WaySelector combo with each zone that has groups.
    ''' </summary>
    ''' <param name="tier">The provider to check.</param>
    ''' <remarks>TDP-187</remarks>
    Public Sub OnAddZone(tier As Itier)
        OnChangeZone(tier)
    End Sub

    ''' <summary>
    ''' Re-populate the 3WaySelector combo with each zone that has groups.
    ''' </summary>
    ''' <param name="tier">The provider to check.</param>
    ''' <remarks>TDP-187</remarks>
    Public Sub OnChangeZone(tier As Itier)
        Dim provider As Iprovider = tier.CurrentProvider

        If provider.Items.Exists(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI) Then
            ' The zone assignment mode in effect decides how positions are refilled after zones
            ' are added or changed.
            AssignZonesTo3WaySelector(tier, Get3WaySelectorZoneAssignment(tier.CurrentProvider))
        End If

        provider = Nothing
    End Sub

    ''' <summary>
    ''' If 3whaySelector Zone is set to all zones and the current zone is deleted, set index to the first zone.
    ''' </summary>
    ''' <param name="tier">The provider to check.</param>
    ''' <remarks>TDP-490</remarks>
    Public Sub OnPostDeleteZone(tier As Itier)
        Dim provider As Iprovider = tier.CurrentProvider
        Dim assignment As iohp_portable3WayZoneAssignment_t = Get3WaySelectorZoneAssignment(tier.CurrentProvider)

        ' Only on portable tiers under all-zones are positions whose zone id no longer exists
        ' moved to the id of the first zone record.
        If IsPortableTier(tier.CurrentTierInfo.TierName) AndAlso assignment = iohp_portable3WayZoneAssignment_t.DSDBM_3WAY_ASSIGN_LINEAR Then
            Dim firstZoneId As Integer = provider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).Fields("ZoneID").ValueLong(1)
            Dim fieldName As String

            For Each fieldName In _var3WayFields
                If provider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).Fields("ZoneID").FindLong(provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields(fieldName).ValueLong(1)) = -1 Then
                    provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields(fieldName).ValueLong(1) = firstZoneId
                End If
            Next

        End If

        ' This runs for every tier and assignment. Under all-zones it writes nothing.
        AssignZonesTo3WaySelector(tier, assignment)
        provider = Nothing
    End Sub

    Public Function Validate3WayAssignment(tier As Itier, value As iohp_portable3WayAssignment_t, uiid As String, recordNumber As Integer) As Boolean
        Dim message As String = String.Empty
        Dim validated As Boolean = True

        Dim provider As Iprovider = tier.CurrentProvider

        Select Case value

            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ENCRYPTION
                If gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, iohp_functionKey_t.IOHP_FUNKEY_ENCRYP_TOGGLE) Then
                    message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                    validated = False
                End If

                If validated Then
                    If (gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITHD_ONSCRREQ_MI, 1, uichwm_menuActionId_t.UICHWM_ACTION_Enc_AS, uichwm_menuActionId_t.UICHWM_ACTION_Enc_MUTE)) Then
                        message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                        validated = False
                    End If
                End If

                If validated Then
                    Dim validateEncyrption As Boolean = True
                    Dim returnValues() As Integer

                    ' UBound6 equal to RecordCount - 1 means every record matched. The warning is
                    ' shown when every network option and every talkgroup leaves encryption off.
                    ' It is only a warning, so the assignment still validates.
                    If provider.Items("DSDBM_NETWORK_OPTIONS_MI").FindMatchesLong("DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION", 1, returnValues) Then

                        If VB6ArrayMethods.UBound6(returnValues) = provider.Items("DSDBM_NETWORK_OPTIONS_MI").RecordCount - 1 Then

                            If provider.Items("TALKGROUP_MI").FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0, returnValues) Then

                                If VB6ArrayMethods.UBound6(returnValues) = provider.Items("TALKGROUP_MI").RecordCount - 1 Then
                                    validateEncyrption = False
                                End If
                            End If
                        Else
                            If provider.Items(PCApps_Define.DSDBM_NETWORK_OPTIONS_MI).FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, returnValues) Then

                                If (VB6ArrayMethods.UBound6(returnValues) = provider.Items(PCApps_Define.DSDBM_NETWORK_OPTIONS_MI).RecordCount - 1) Then

                                    If provider.Items("TALKGROUP_MI").FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0, returnValues) Then

                                        If VB6ArrayMethods.UBound6(returnValues) = provider.Items("TALKGROUP_MI").RecordCount - 1 Then
                                            validateEncyrption = False
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Else
                        ' No network option uses talkgroup encryption, so only the network encrypt
                        ' mode decides the warning.
                        If provider.Items(PCApps_Define.DSDBM_NETWORK_OPTIONS_MI).FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, returnValues) Then

                            If (VB6ArrayMethods.UBound6(returnValues) = provider.Items(PCApps_Define.DSDBM_NETWORK_OPTIONS_MI).RecordCount - 1) Then
                                validateEncyrption = False
                            End If
                        End If
                    End If
                    
                    If validateEncyrption = False Then

                        message = TerminalSupportSoftwareResources.Properties.Resources.WarningEncryptionHasNotBeenEnabled
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                    End If
                End If

            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_RTA_AND_KEYPAD_LOCK

                Dim index As Integer = 1
                ' Every function key slot up to the FUNCTION_MI record count is checked. One
                ' message is shown for each key holding talkaround.
                For index = 1 To provider.Items("FUNCTION_MI").RecordCount
                    If provider.Field("FunctionKey" & index).ValueLong(1) = iohp_functionKey_t.IOHP_FUNKEY_TALKAROUND_TOG Then
                        message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToTalkaroundAsAFunctionKeyHasAlreadyBeenAssigned
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                        validated = False
                    End If
                Next
                'TDP-160 assign default
                If Not IsThreeWayAssignmentSetToLock(tier) Then
                    If gobjLocalTier.KeySettings.IsKeyLockOn(tier) Then
                        message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignThe3WaySelectorToTalkaroundAndKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKe
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                        validated = False
                    Else
                        ' This applies the default key type when the selector takes over a
                        ' lock-type function.
                        provider.Field("DSDBM_3WAY_KEYTYPE").ValueLong(1) = iohp_selector_key_t.IOHP_SELECTOR_KEY_DIGITAL
                    End If
                End If

            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES

                If provider.Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 3 Then
                    provider.Field("DSDBM_3WAY_SELECTOR_OPERATION").ValueLong(1) = 0 ' none
                End If

            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORK_REPEATER_MODE_LOCK
                'TDP-160 assign default
                If Not IsThreeWayAssignmentSetToLock(tier) Then
                    If gobjLocalTier.KeySettings.IsKeyLockOn(tier) Then
                        ' The key-lock rule is the same for both values; only the message differs.
                        Select Case value
                            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK
                                message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignThe3WaySelectorToKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKeypadLockViaRs
                            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORK_REPEATER_MODE_LOCK
                                message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignThe3WaySelectorToNetworkRepeaterModeLock
                        End Select
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                        validated = False
                    Else
                        provider.Field("DSDBM_3WAY_KEYTYPE").ValueLong(1) = iohp_selector_key_t.IOHP_SELECTOR_KEY_DIGITAL
                    End If
                End If

            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_SCANNING
                ' Scan toggle or emergency alarm toggle on any key, or the scan toggle menu
                ' action, blocks this assignment.
                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, iohp_functionKey_t.IOHP_FUNKEY_SCAN_TOG) OrElse _
                        gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, iohp_functionKey_t.IOHP_FUNKEY_EMER_ALARM_TOG) OrElse _
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITHD_ONSCRREQ_MI, 1, uichwm_menuActionId_t.UICHWM_ACTION_ScanToggle) Then
                    message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToScanningAsAFunctionKeyOrMenuHasAlreadyBeenAssigned
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                    validated = False
                End If

                If validated AndAlso gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITHD_ONSCRREQ_MI, 1, uichwm_menuActionId_t.UICHWM_ACTION_ScanToggle) Then
                    message = TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToScanningAsAFunctionKeyOrMenuHasAlreadyBeenAssigned
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, {})
                    validated = False
                End If

                If validated Then
                    ' On success the chosen zone and group become the selector's scanning target.
                    ' On failure the assignment is rejected.
                    Dim scanResult As ScanGroupResult = gobjLocalTier.KeySettings.ValidateScanGroupAvailabilityForFunctionKey(tier, "", False)

                    If scanResult.Success Then
                        provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1) = scanResult.ZoneId
                        provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1) = scanResult.GroupNumber
                    Else
                        validated = False
                    End If
                End If
        End Select

        If validated Then
            ' Zone positions are recomputed when either the new or the currently stored assignment
            ' is zone assignment.
            Dim shouldValidateZoneAssignmentAsWell As Boolean = value = iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES

            Dim selectorAssignment As iohp_portable3WayAssignment_t = Get3WaySelectorAssignment(tier.CurrentProvider)

            If shouldValidateZoneAssignmentAsWell OrElse selectorAssignment = iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES Then
                validated = ValidateZoneAssignment(tier, uiid, recordNumber, value)
            End If

            If validated Then
                ' Only scanning uses position enabled states. Every other assignment disables all
                ' three.
                If (value = iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_SCANNING) Then
                    SetEnabledOnPositionCheckboxes(provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI), _
                                                   dsdbm_enable_t.DSDBM_ENABLED)
                Else
                    SetEnabledOnPositionCheckboxes(provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI), _
                                                   dsdbm_enable_t.DSDBM_DISABLED)
                End If
            End If
        End If

        provider = Nothing
        Return validated
    End Function

    Public Function Validate3WayOperation(tier As Itier, value As iohp_portableSelectorOperation_t) As Boolean
        ' This is informational only; the result comes solely from ValidateSelectorOperation
        ' below.
        If value = iohp_portableSelectorOperation_t.DSDBM_SELECTOR_OPERATION_LIMITED AndAlso
        Get3WaySelectorAssignment(tier.CurrentProvider) = iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES Then

            'TDP-490 warn user
            If tier.CurrentProvider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI).RecordCount > 3 Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SettingThe3WaySelectorOperationToLimitedMeansYouCanOnlyAccess3Zones, MsgBoxStyle.Information, {})
            End If
        End If

        Return gobjLocalTier.KeySettings.ValidateSelectorOperation(tier, value, TerminalSupportSoftwareResources.Properties.Resources.SettingThe3WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoYouWishToContinu)
    End Function

    ''' <summary>
    ''' Sets the enabled property on the position checkboxes (e.g. switches).
    ''' </summary>
    ''' <param name="portableItem">The portable provider item to handle.</param>
    ''' <param name="firstValue">The value to set on the first checkbox.</param>
    Private Sub SetEnabledOnPositionCheckboxes(portableItem As IDBItem, firstValue As dsdbm_enable_t)
        ' The packed list always gets 0 for B and C. On enable, the B and C per-position fields
        ' keep their values; only on disable are they cleared too.
        Dim enabledList As New VLong
        With enabledList
            .AddRange({firstValue, 0, 0})
        End With

        'Enable position A
        portableItem.Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE_A").ValueLong(1) = CInt(firstValue)
        'Disable B and C as they need to be controlled individually
        If firstValue = dsdbm_enable_t.DSDBM_DISABLED Then
            portableItem.Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE_B").ValueLong(1) = dsdbm_enable_t.DSDBM_DISABLED
            portableItem.Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE_C").ValueLong(1) = dsdbm_enable_t.DSDBM_DISABLED
        End If

        'The array is read-only so this is the easiest way to set the values.
        portableItem.Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE").ValueNumList(1) = enabledList
    End Sub


    ''' <summary>
    ''' Is three way assignment set to a type of "Lock".  This method doesn't check for key lock on.   
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <returns></returns>
    Private Function IsThreeWayAssignmentSetToLock(tier As Itier) As Boolean
        Select Case Get3WaySelectorAssignment(tier.CurrentProvider)
            Case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORK_REPEATER_MODE_LOCK, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_RTA_AND_KEYPAD_LOCK
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Is the 3 way selector zone assignment valid in the manner it is being used.
    ''' </summary>
    ''' <param name="tier">The provider that we are reading our value from.</param>
    ''' <param name="uiid">The event occuring.</param>
    ''' <param name="recordNumber">The record number </param>
    ''' <returns>True if the zone assignment is valid; false otherwise.</returns>
    ''' <remarks>TDP-15, TDP-187</remarks>
    Public Function ValidateZoneAssignment(tier As Itier, uiid As String, recordNumber As Integer, value As Object) As Boolean
        Dim provider As Iprovider = tier.CurrentProvider
        Dim zoneToAssignTo As iohp_portable3WayZoneAssignment_t = Get3WaySelectorZoneAssignment(tier.CurrentProvider)

        ' If an update on zone assignment occured assign the new value.
        If uiid.ToUpper() = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT" Then
            zoneToAssignTo = CInt(value)
        End If

        AssignZonesTo3WaySelector(tier, zoneToAssignTo)
        provider = Nothing
        ' This always succeeds; it exists to reapply the zone positions.
        Return True
    End Function

    ''' <summary>
    ''' Perform the assignment of the zones to the 3 way selector in the manner requested.
    ''' Note: The 3 way selector is entirely controlled by the iohp_portable3WayAssignment_t value. This 
    ''' includes what zones are selectable by the 3 way selector-switch. If this value is iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES then
    ''' we need to check: a) the number of active zones in the configuration.
    ''' </summary>
    ''' <param name="tier">The provider that we are reading our value from.</param>
    ''' <param name="assignment">The Zone assignment to assign zones with.</param>
    ''' <remarks>TDP-15, TDP-187</remarks>
    Private Sub AssignZonesTo3WaySelector(tier As Itier, assignment As iohp_portable3WayZoneAssignment_t)
        Dim provider As Iprovider = tier.CurrentProvider
        Dim zoneInfoItem As IDBItem = provider.Items(PCApps_Define.DSDBM_ZONE_INFO_MI)

        Dim configuredZoneIdList As New VLong
        configuredZoneIdList.Capacity = zoneInfoItem.RecordCount

        ' Sorted and 1-based, so (1) is the smallest zone id and (Count) is the largest, whatever
        ' order the zone records are stored in.
        configuredZoneIdList.Sorted = True
        configuredZoneIdList.OptionBase = CVOptBase.optBaseOne

        Dim index As Integer
        For index = 1 To zoneInfoItem.RecordCount
            configuredZoneIdList.Add(zoneInfoItem.Fields("ZoneID").ValueLong(index))
        Next
        zoneInfoItem = Nothing

        ' With no zones configured, the positions keep whatever they held before.
        If Not configuredZoneIdList.Any() Then
            Return
        End If

        Dim concreteZoneIdList As New VLong
        concreteZoneIdList.Capacity = 3

        Select Case assignment
            Case iohp_portable3WayZoneAssignment_t.DSDBM_3WAY_ASSIGN_FIRST_3_ZONES
                Dim numberOfZones As Integer = configuredZoneIdList.Count
                ' Zone ids 1, 2 and 3 are looked up by value. A missing id repeats the last id
                ' placed, starting from the smallest configured id. Example: configured {1, 3, 8}
                ' gives {1, 1, 3}; configured {2, 5, 7} gives {2, 2, 2}.
                Dim nextConfiguredZoneId As Integer = configuredZoneIdList(1)

                For numberOfTimesZonesHaveBeenAdded = 1 To 3
                    Dim zoneFoundIndex As Integer = configuredZoneIdList.Find(numberOfTimesZonesHaveBeenAdded)

                    If zoneFoundIndex > 0 Then
                        Dim zoneIdToAdd As Integer = configuredZoneIdList(zoneFoundIndex)
                        concreteZoneIdList.Add(zoneIdToAdd)
                        nextConfiguredZoneId = zoneIdToAdd
                    Else
                        concreteZoneIdList.Add(nextConfiguredZoneId)
                    End If
                Next
            Case iohp_portable3WayZoneAssignment_t.DSDBM_3WAY_ASSIGN_MANUAL_ASSIGNMENT
                Dim numberOfZones As Integer = configuredZoneIdList.Count

                ' The three positions take the three smallest configured ids, and the largest id
                ' fills any shortfall. Example: configured {4, 9} gives {4, 9, 9}.
                For numberOfTimesZonesHaveBeenAdded = 1 To 3
                    If numberOfTimesZonesHaveBeenAdded > numberOfZones Then
                        concreteZoneIdList.Add(configuredZoneIdList(numberOfZones))

                    Else
                        concreteZoneIdList.Add(configuredZoneIdList(numberOfTimesZonesHaveBeenAdded))
                    End If
                Next
            Case iohp_portable3WayZoneAssignment_t.DSDBM_3WAY_ASSIGN_LINEAR

        End Select
        ' We need to perform the switch on the 3 way selector-switches.

        If assignment <> iohp_portable3WayZoneAssignment_t.DSDBM_3WAY_ASSIGN_LINEAR Then

            Dim index1 As Integer
            For index1 = 0 To _var3WayFields.Length - 1
                provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields(_var3WayFields(index1)).ValueLong(1) = concreteZoneIdList(index1)
            Next
        End If

        provider = Nothing
    End Sub

    ''' <summary>
    ''' Validating the enabled state of the positions with regards to scanning 
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks>TDP-157 and TDP-158</remarks>
    Public Function ValidateScanningViaThreeWaySelectorPositionAssignments(tier As Itier, uiid As String, pendingChangeValue As dsdbm_enable_t) As Boolean

        Dim enabledStates As VLong = tier.CurrentProvider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SWITCH_ENABLED_STATE").ValueNumList(1)
        Dim enabledCount As Integer = (From state In enabledStates Where state = dsdbm_enable_t.DSDBM_ENABLED).Count()

        ' At least one and at most two positions may be enabled. The check assumes the position
        ' being changed currently holds the opposite state. Example: two enabled plus one more
        ' enable would make three, and one enabled plus a disable would make none.
        If (enabledCount = 2 AndAlso pendingChangeValue = dsdbm_enable_t.DSDBM_ENABLED) OrElse _
            (enabledCount = 1 AndAlso pendingChangeValue = dsdbm_enable_t.DSDBM_DISABLED) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHaveAllPositionsSetToEnableViaThreeWaySelector, MsgBoxStyle.Exclamation, {})
            Return False
        End If

        ' The last character of uiid picks the position: A is 0, B is 1, C is 2. Any other
        ' character is ignored.
        Dim position As Integer = "ABC".IndexOf(uiid.Last)

        If position > -1 AndAlso position < enabledStates.Count Then
            enabledStates(position) = pendingChangeValue
        End If

        Return True
    End Function

    Public Sub OnChange3WayScanningZone(provider As Iprovider, recordNumber As Integer)
        Dim zoneId As Integer = provider.Items(PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI).Fields("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1)

        ' The group number is reset to the group GetFirstNonInZoneGroupInZone returns for the new
        ' scanning zone. Record 1 is always used.
        provider.Field("DSDBM_3WAY_SCANNING_GROUP_NUMBER").ValueLong(1) = gobjLocalTier.ScanGroups.GetFirstNonInZoneGroupInZone(provider, zoneId)
    End Sub

End Class
