Option Strict Off
Option Explicit On
Imports DorteTia.VB6Library
Imports TerminalSupportSoftwareResources.Properties
Imports T8200
Imports Types
Imports XpaCore.CommonTier
Imports XpaCore.CommonGlobals
Imports XpaCore

''' <summary>
''' TM9000 menu handling: database version conversions of the banner menu, validation of menu
''' choices against tier type and settings, and custom label transfer.
''' </summary>
Public Class clsMenu
    Inherits T8200.clsMenuBase

#Region "Menu Database Updates"
    ''' <summary>
    ''' Convert a T8200 DB V3.89 Menuing Database to DB V3.85
    ''' </summary>
    Public Sub UpdateMenuForDbV389To385(ByVal objDestProvider As Iprovider)
        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition
        Dim lngRadio, lngBannerMenuRecordNumber, lngScreenWindowId As Integer
        Dim objBannerMenu, objAPCOMenu As IdbItem

        objAPCOMenu = objHeadPart.Items(4)
        objBannerMenu = objHeadPart.Items(5)

        lngScreenWindowId = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)
        ' With Option Strict Off a nonzero Integer converts to True, so a zero window id for
        ' screen 107 skips the whole conversion.
        If (lngScreenWindowId) Then
            ' GPS Info is put back beside top-level item 4 only if it is enabled in the raw screen
            ' tiers. A zero result leaves the menu untouched.
            lngRadio = FindEnabledMenuIdInRaw(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_GPS_INFO, lngScreenWindowId)
            If (lngRadio) Then
                lngBannerMenuRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_TOP_LEVEL_MENU_ITEM_4, lngScreenWindowId)
                InsertSiblingEntry(objBannerMenu, objAPCOMenu, lngBannerMenuRecordNumber, "GPS Info", uichwm_menuActionId_t.UICHWM_FM_GPS_INFO, True, uichwm_menuLabelId_t.DSDBM_MENU_STRING_GPS_IND, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Convert a T8200 DB V3.85 Menuing Database to DB V3.89
    ''' </summary>
    Public Sub UpdateMenuForDbV385To389(ByVal objDestProvider As Iprovider)
        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition
        Dim objAPCOMenu As IdbItem
        Dim objBannerMenu As IdbItem
        Dim lngLocationServicesRecordNumber, lngScreenWindowId As Integer
        Dim lngLocationServices As Integer
        Dim lngParentRecordNumber_GPSInfoParent As Integer

        'Declare menu database items
        objAPCOMenu = objHeadPart.Items(4)
        objBannerMenu = objHeadPart.Items(5)

        'Find the window id for the global Main Screen - Radio screen
        lngScreenWindowId = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)
        If (lngScreenWindowId) Then
            'Find out if menuing item is in raw screen tiers and is enabled in new screen
            lngLocationServices = FindEnabledMenuIdInRaw(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_GPS_INFO, lngScreenWindowId)

            'If menu item exists in raw screen and is enabled then add a new menu item
            If (lngLocationServices) Then

                ' Add the Location Services submenu
                lngParentRecordNumber_GPSInfoParent = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_TOP_LEVEL_MENU_ITEM_4, lngScreenWindowId)
                ' The new Location Services entry takes the place beside top-level item 4 that GPS
                ' Info is given in the 3.85 layout.
                InsertSiblingEntry(objBannerMenu, objAPCOMenu, lngParentRecordNumber_GPSInfoParent, "Location Services", uichwm_menuActionId_t.UICHWM_FM_GPS_POSITION_STAMP_SERVICES, True, uichwm_menuLabelId_t.UICHWM_MENU_STR_LOCATION_SERVICES, False)

                ' Add the GPS Info sub-menu
                lngLocationServicesRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_GPS_POSITION_STAMP_SERVICES, lngScreenWindowId)
                AppendChildEntry(objBannerMenu, objAPCOMenu, lngLocationServicesRecordNumber, "GPS Info", uichwm_menuActionId_t.UICHWM_FM_GPS_INFO, True, uichwm_menuLabelId_t.DSDBM_MENU_STRING_GPS_IND, False)
            End If
        End If
    End Sub

    Public Sub APCOUpdateMenuDB242ToDB243(ByVal objDestProvider As Iprovider)
        Dim lngAPCOMenuItemRecordNumber, lngGPSInfoParentRecordNumber As Integer

        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition
        Dim objBannerMenu As IdbItem = objHeadPart.Items(5)

        Dim lngScreenWindowId As Integer = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)

        ' For an Integer, Nothing is 0, so this is the same nonzero test as in the other
        ' conversions.
        If lngScreenWindowId <> Nothing Then

            'Get the FM parent and channel data menu id's
            lngGPSInfoParentRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_TOP_LEVEL_MENU_ITEM_4, lngScreenWindowId)
            lngAPCOMenuItemRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_DEVIATION_LEVEL_ADJUSTMENT, lngScreenWindowId)

            Dim fmDevLevelAdjIsEnabled As Boolean
            With objBannerMenu
                ' This is read before RemoveMenuItem below, so the re-added Tx Cal entry takes the
                ' state the old item had. It counts as enabled only when the NEXT and PREVIOUS
                ' links of both the item and the GPS Info parent are all above 1.
                fmDevLevelAdjIsEnabled = (1 < .Fields("DSDBM_MENU_NEXT").ValueLong(lngAPCOMenuItemRecordNumber)) And _
                                         (1 < .Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngAPCOMenuItemRecordNumber)) And _
                                         (1 < .Fields("DSDBM_MENU_NEXT").ValueLong(lngGPSInfoParentRecordNumber)) And _
                                         (1 < .Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngGPSInfoParentRecordNumber))

            End With


            If (0 <> lngAPCOMenuItemRecordNumber) Then

                ' The old Tx Cal item is removed even when the entry below cannot be re-added, so
                ' in that case the item is simply dropped.
                RemoveMenuItem(objBannerMenu, lngAPCOMenuItemRecordNumber)

                'Check for the existence of the FM channel data menu ID
                Dim lngAPCOTopLevelMenuItemToInsertFMChannelDataUnder As Integer = 0
                lngAPCOTopLevelMenuItemToInsertFMChannelDataUnder = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_PARTIAL_BAND_AUX_SCREEN_TOP_LEVEL_MENU_4, lngScreenWindowId)

                'Insert the menu item if necessary data exists
                If Not 0 = lngAPCOTopLevelMenuItemToInsertFMChannelDataUnder And Not 0 = lngGPSInfoParentRecordNumber Then
                    ' Tx Cal is re-added as a child of the top-level item 4 entry rather than left
                    ' where it was. Item 4 of the head partition is passed as the APCO menu.
                    AppendChildEntry(objBannerMenu, objHeadPart.Items(4), lngGPSInfoParentRecordNumber, "Tx Cal", _
                                     uichwm_menuActionId_t.UICHWM_FM_DEVIATION_LEVEL_ADJUSTMENT, fmDevLevelAdjIsEnabled, 0, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an OTAR entry after the voice scrambling screen enable item, with Rekey Request and
    ''' Change Keyset beside it.
    ''' </summary>
    Public Sub APCOUpdateMenuDb244ToDb252(ByVal objDestProvider As Iprovider)
        Dim objBannerMenu, objAPCOMenu As IdbItem
        Dim lngScreenWindowId As Integer
        Dim lngBlankLineAfterSecondaryRecordNumber As Integer
        Dim lngInsertionRecordNumber As Integer
        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition

        'Declare the menu database buckets
        objBannerMenu = objHeadPart.Items(5)
        objAPCOMenu = objHeadPart.Items(4)

        'Find the window id for the global banner screen
        lngScreenWindowId = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)
        If (lngScreenWindowId) Then
            lngBlankLineAfterSecondaryRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_VOICE_SCRAMBLING_SCREEN_ENABLE, lngScreenWindowId)
            If (lngBlankLineAfterSecondaryRecordNumber) Then
                lngInsertionRecordNumber = InsertSiblingEntry(objBannerMenu, objAPCOMenu, lngBlankLineAfterSecondaryRecordNumber, "OTAR", _
                                uichwm_menuActionId_t.UICHWM_FM_OTAR_TOPLEVEL, False, uichwm_menuLabelId_t.DSDBM_APCO_MENU_CLEAR_SET_KEYS, False)
            End If
            ' A return of -1 from the OTAR insertion is taken as a failed insert, and 0 as no
            ' insert at all; the two child entries are then skipped.
            If (lngInsertionRecordNumber > 0) Then
                ' Rekey Request goes under the new OTAR entry, and Change Keyset is placed beside
                ' it at the same level.
                AppendChildEntry(objBannerMenu, objAPCOMenu, lngInsertionRecordNumber, "Rekey Request", uichwm_menuActionId_t.UICHWM_FM_OTAR_REKEY_REQUEST, _
                                False, uichwm_menuLabelId_t.DSDBM_APCO_MENU_REQ_REKEY, False)
                InsertSiblingEntry(objBannerMenu, objAPCOMenu, lngInsertionRecordNumber, "Change Keyset", uichwm_menuActionId_t.UICHWM_FM_OTAR_CHANGE_KEYSET, False, _
                                    uichwm_menuLabelId_t.DSDBM_APCO_MENU_CHANGE_KEYSET, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds Use Demo Key under the parent of the keyfill top-level item.
    ''' </summary>
    Public Sub APCOUpdateMenuDb253ToDb254(ByVal objDestProvider As Iprovider)
        Dim objBannerMenu As IdbItem
        Dim lngScreenWindowId, lngTopLevelMenuItemRecordNumber As Integer
        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition
        Dim lngParentIndex As Integer

        'Declare the menu database buckets
        objBannerMenu = objHeadPart.Items(5)

        'Find the window id for the global banner screen
        lngScreenWindowId = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)
        If (lngScreenWindowId) Then
            lngTopLevelMenuItemRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_KEYFILL_TOPLEVEL, lngScreenWindowId)
            If (lngTopLevelMenuItemRecordNumber) Then
                lngParentIndex = objBannerMenu.Fields("DSDBM_MENU_PARENT").ValueLong(lngTopLevelMenuItemRecordNumber)
                ' The stored parent value is one less than the record number used here; for
                ' example a parent value of 11 appends Use Demo Key under record 12.
                AppendChildEntry(objBannerMenu, objHeadPart.Items(4), lngParentIndex + 1, "Use Demo Key", _
                                uichwm_menuActionId_t.UICHWM_USE_DEMO_KEY, False, uichwm_menuLabelId_t.DSDBM_USE_DEMO_KEY_MENU_STRING, False)
            End If
        End If
    End Sub

    Public Sub APCOUpdateMenuDbV252ToDb244(ByVal objDestProvider As Iprovider)
        Dim objBannerMenu As IdbItem
        Dim lngScreenWindowId, lngTopLevelMenuItemRecordNumber As Integer
        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition

        'Declare the menu database buckets
        objBannerMenu = objHeadPart.Items(5)

        'Find the window id for the global banner screen
        lngScreenWindowId = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)
        ' The three OTAR entries are removed one by one, and each record number is looked up again
        ' after the previous removal rather than reused.
        If (lngScreenWindowId) Then
            lngTopLevelMenuItemRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_OTAR_CHANGE_KEYSET, lngScreenWindowId)
            If (lngTopLevelMenuItemRecordNumber) Then
                RemoveMenuItem(objBannerMenu, lngTopLevelMenuItemRecordNumber)
            End If
            lngTopLevelMenuItemRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_OTAR_REKEY_REQUEST, lngScreenWindowId)
            If (lngTopLevelMenuItemRecordNumber) Then
                RemoveMenuItem(objBannerMenu, lngTopLevelMenuItemRecordNumber)
            End If
            lngTopLevelMenuItemRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_FM_OTAR_TOPLEVEL, lngScreenWindowId)
            If (lngTopLevelMenuItemRecordNumber) Then
                RemoveMenuItem(objBannerMenu, lngTopLevelMenuItemRecordNumber)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes Use Demo Key, if present.
    ''' </summary>
    Public Sub APCOUpdateMenuDbV254ToDb253(ByVal objDestProvider As Iprovider)
        Dim objBannerMenu As IdbItem
        Dim lngScreenWindowId, lngTopLevelMenuItemRecordNumber As Integer
        Dim objHeadPart As IdbPartition = objDestProvider.HeadPartition

        'Declare the menu database buckets
        objBannerMenu = objHeadPart.Items(5)

        'Find the window id for the global banner screen
        lngScreenWindowId = objBannerMenu.Fields("DSDBM_MENU_WINDOW_ID").FindLong(107)
        If (lngScreenWindowId) Then
            lngTopLevelMenuItemRecordNumber = FindDescendantMenuId(objBannerMenu, uichwm_menuActionId_t.UICHWM_USE_DEMO_KEY, lngScreenWindowId)
            If (lngTopLevelMenuItemRecordNumber) Then
                RemoveMenuItem(objBannerMenu, lngTopLevelMenuItemRecordNumber)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' APCO and popup labels share one helper and differ only in the menu item and the field names
    ''' passed.
    ''' </summary>
    Public Overridable Overloads Sub SetCustomApcoMenuLabel(ByVal tier As Itier, ByVal menuLabelId As uichwm_menuLabelId_t, ByVal newMenuLabel As String)
        SetCustomMenuLabel(tier, DSDBM_APCO_MENU, "DSDBM_APCO_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_APCO_MENU_LABEL_ID", "DSDBM_APCO_MENU_STRING", menuLabelId, newMenuLabel)
    End Sub

    Public Overridable Overloads Sub SetCustomPopupMenuLabel(ByVal tier As Itier, ByVal menuLabelId As uichwm_menuLabelId_t, ByVal newMenuLabel As String)
        SetCustomMenuLabel(tier, DSDBM_POPUP_MENU, "DSDBM_POPUP_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_POPUP_MENU_LABEL_ID", "DSDBM_POPUP_MENU_STRING", menuLabelId, newMenuLabel)
    End Sub

    Public Sub OnMenuItemValidatedByRecordNumber(ByVal tier As Itier, ByVal recordNumber As Integer, ByVal oldState As dsdbm_enable_t)
        Dim part As Types.IdbPartition = tier.CurrentProvider.HeadPartition
        ' The window id field of the record holds the menu action id that the checks below switch
        ' on.
        Dim menuWindowId As Integer = part.Items(DSDBM_APCO_MENU).Fields("DSDBM_APCO_MENU_WINDOW_ID").ValueLong(recordNumber)
        OnMenuItemValidated(tier, menuWindowId, oldState)
    End Sub

    Public Sub OnMenuItemValidated(ByVal tier As Itier, ByVal menuWindowId As Integer, ByVal oldState As dsdbm_enable_t)
        ' Only DSDBM_DISABLED maps to enabled. Any other old state, not just DSDBM_ENABLED, maps
        ' to disabled.
        Dim newState As dsdbm_enable_t = If(oldState = dsdbm_enable_t.DSDBM_DISABLED, dsdbm_enable_t.DSDBM_ENABLED, dsdbm_enable_t.DSDBM_DISABLED)
        Select Case menuWindowId
            Case uichwm_menuActionId_t.UICHWM_PA_SPEAKER
                gobjLocalTier.PASpeaker.OnPASpeakerMenuValidated(tier.CurrentProvider, newState)
        End Select
    End Sub

    Public Function ValidateMenuItemOnTier(ByVal destTier As Itier, ByVal recordNumber As Integer, ByVal hideMessages As Boolean, Optional ByVal value As Integer = -1) As Boolean
        Dim menuWindowId As Integer
        Dim part As Types.IdbPartition = destTier.CurrentProvider.HeadPartition
        Dim validMenu As Boolean

        Dim tierType As String = String.Empty
        ' tierType is the first six characters of the tier key, the length of "TM9000".
        tierType = Left(destTier.CurrentProvider.TierKey, VB6Methods.Len6("TM9000"))

        menuWindowId = part.Items(DSDBM_APCO_MENU).Fields("DSDBM_APCO_MENU_WINDOW_ID").ValueLong(recordNumber)
        If (IsMobileTier(tierType)) Then
            Select Case (menuWindowId)
                ' Yes is the only option in the dbVal table so no need to check the new state.
                Case uichwm_menuActionId_t.UICHWM_PA_EXTERNAL_SPEAKER ' DSDBM_APCO_MENU_EXTERNAL_SPEAKER
                    ' Only a value of 1 (enabling) is refused. The default of -1 and a value of 0
                    ' both pass.
                    validMenu = value <> 1
                Case Else
                    validMenu = True
            End Select
        Else
            Dim isMobileOnlyMenu As Boolean = False
            validMenu = True
            Select Case menuWindowId
                Case uichwm_menuActionId_t.UICHWM_TX_TESTS_MENU, uichwm_menuActionId_t.UICHWM_REKEY_REQUEST, uichwm_menuActionId_t.UICHWM_STATIC_PROGRAMMING_STEP_ITEMS, _
                     uichwm_menuActionId_t.UICHWM_CFG1_DAC_CONFIRM_TYPE, uichwm_menuActionId_t.UICHWM_REPEATER_ON, uichwm_menuActionId_t.UICHWM_PA_SPEAKER, _
                     uichwm_menuActionId_t.UICHWM_ACCESS, uichwm_menuActionId_t.UICHWM_SINGLE_EMERGENCY_BUTTON_MONITOR
                    isMobileOnlyMenu = True
                Case uichwm_menuActionId_t.UICHWM_PTT_AACS_INCIDENT_NUMBER
                    ' The incident number menu counts as mobile-only only on APCO Phase 1 tiers.
                    isMobileOnlyMenu = IsApcoPhase1Tier(tierType)
                Case uichwm_menuActionId_t.UICHWM_SELECT_ENCRYPTION_KEY
                    ' Record 1 holds the 3-way selector assignment. A value of 1 conflicts with
                    ' selecting an encryption key from the menu.
                    If (destTier.CurrentProvider.Items(DSDBM_3WAY_SELECTOR).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 1) Then
                        destTier.Messenger.MsgBox(Resources.CannotSelectEncryptionMenuAs3WaySelectorhasAlreadyBeenAssigned, MsgBoxStyle.Exclamation)
                        validMenu = False
                    End If
            End Select
            If (isMobileOnlyMenu) Then
                ' A mobile-only item is refused on a portable tier only when it is being enabled
                ' (value 1). Disabling, or giving no value, is always accepted.
                validMenu = value <> 1
                If (Not hideMessages) AndAlso Not validMenu Then destTier.Messenger.MsgBox(Resources.MobileOnlyMenuSelectedForPortable, MsgBoxStyle.Exclamation)
            End If
        End If

        ' A value of -1 means no new state was given, so the state-change checks are skipped.
        ' Otherwise a value of 1 is passed on as "enable".
        If (validMenu And Not value = -1) Then
            '#############################################
            ' All the menu tests above could have been applied in the validation routine
            ' it would only apply when the user changes the menu item value.
            ' However, the dsw tests below and the external speaker above prevent
            ' downloading either a radio with a value mismatch.
            '#############################################

            'Determine if Menu item is already set appropriately and test conditions
            validMenu = ValidateEnableMenuItem(destTier, menuWindowId, value = 1)
        End If

        Return (validMenu)
    End Function

    Public Function ValidateEnableMenuItem(ByVal tier As Itier, ByVal menuWindowId As Integer, ByVal newState As Boolean) As Boolean
        Dim windowId As uichwm_menuActionId_t = CType(menuWindowId, uichwm_menuActionId_t)

        ' The base class check runs first. If it fails, none of the item-specific checks below are
        ' reached.
        If Not MyBase.ValidateMenuItemStateChange(tier, tier.CurrentProvider.HeadPartition.Items(DSDBM_APCO_MENU), windowId, newState) Then
            Return False
        End If

        Select Case windowId
            Case uichwm_menuActionId_t.UICHWM_PA_SPEAKER
                Return gobjLocalTier.PASpeaker.ValidateChangePASpeakerMenuState(tier, newState)
            Case uichwm_menuActionId_t.UICHWM_REPEATER_ON
                ' The value of the memory read dsw enable item is irrelevant if the repeater menu selection is not set by the user
                If Not newState Then
                    Return True
                Else
                    Return gobjLocalTier.RepeaterNetwork.ValidateDependencies(tier, Resources.RepeaterCannotBeSetBothAsDigitalIoActionAndMenuItem, Resources.RepeaterCannotBeSetAsMenuItemUnlessPermitRepeaterOperationsIsChecked)
                End If
            Case uichwm_menuActionId_t.UICHWM_IV_D_CHAN_SCN
                With tier.CurrentProvider
                    ' Providers without a 3-way selector item skip this check. An assignment of 5
                    ' conflicts with the scanning menu.
                    If .Items.Exists(DSDBM_3WAY_SELECTOR) Then
                        If (.Items(DSDBM_3WAY_SELECTOR).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 5) Then
                            tier.Messenger.MsgBox(Resources.CannotAssignMenuToScanningAsThe3WaySelectorHasAlreadyBeenAssigned, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                End With

        End Select
        Return True
    End Function

    ''' <summary>
    ''' Disable mutually exclusive menu selections
    ''' </summary>
    ''' <param name="tier">tier to test</param>
    ''' <returns>true if conditions are acceptable</returns>
    Public Function FinalValidateMenuItems(ByVal tier As Itier) As Boolean

        'If there is no p25 nmea profile then disable location services 
        If Not gobjLocalTier.ChannelProfile.AnyProfileSetToP25Nmea(tier.CurrentProvider) Then
            ' The result of DisableLocationServices is not used here. This function returns False
            ' only through the lone worker check.
            DisableLocationServices(tier.CurrentProvider)
        End If

        ' If any profile is set to no scroll, then disable Lone worker menu items
        If Not gobjLocalTier.LoneWorker.FinalValidateLoneWorkerMenus(gobjLocalTier.MenuEdit, tier) Then
            Return False
        End If

        Return (True)
    End Function

    Public Function ValidateLocationServicesMenuItems(ByVal objTier As Itier, ByVal lngRecord As Integer, ByVal lngNewState As Integer) As Boolean
        Dim objHeadPart As IdbPartition = objTier.CurrentProvider.HeadPartition
        Dim strMsg As String = String.Empty
        Dim strMenuName As String = String.Empty
        Dim lngMenuWindowId As uichwm_menuActionId_t
        Dim objAPCOMenu As IdbItem
        Dim bolValid As Boolean

        'Initialize variables
        objAPCOMenu = objHeadPart.Items(DSDBM_APCO_MENU)
        lngMenuWindowId = GetMenuId(objAPCOMenu, lngRecord)

        ' Only if this is a location services menu item do we skip these tests.
        If Not IsLocationServicesMenuItem(lngMenuWindowId) Then
            ' Menu items that are not location services items pass without any check.
            Return (True)
        End If

        bolValid = True


        'Test for P25 NMEA profile
        If Not (gobjLocalTier.ChannelProfile.AnyProfileSetToP25Nmea(objTier.CurrentProvider) AndAlso gobjLocalTier.GPS.IsP25NmeaOptionalExtensionsEnabled(objTier.CurrentProvider)) Then
            ' Only position stamp services and GPSEXT are refused. GPS Info and Location Services
            ' pass this test.
            If lngMenuWindowId = uichwm_menuActionId_t.UICHWM_FM_GPS_POSITION_STAMP_SERVICES OrElse lngMenuWindowId = uichwm_menuActionId_t.UICHWM_FM_GPSEXT Then
                If lngNewState = dsdbm_enable_t.DSDBM_ENABLED Then 'Don't display message when turning menu off
                    strMenuName = GetMenuLabel(objAPCOMenu, lngMenuWindowId)
                    bolValid = False
                    strMsg = Resources.ToEnableThe_Tk0_MenuItemAtLeastOnProfileMustBeSetToP25Nmea
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strMenuName)
                End If
            End If
        End If

        ValidateLocationServicesMenuItems = bolValid
    End Function

    Public Overridable Function DisableLocationServices(ByVal provider As Iprovider) As Boolean
        Dim bolRequiresReset As Boolean

        'Disable location services
        Dim objGBMenu As IdbItem = provider.HeadPartition.Items(DSDBM_APCO_MENU)
        ' Or, not OrElse, is used so both items are always disabled; with OrElse the GPSEXT item
        ' would be left alone whenever the first call returned True.
        bolRequiresReset = ChangeMenuItemState(objGBMenu, uichwm_menuActionId_t.UICHWM_FM_GPS_POSITION_STAMP_SERVICES, dsdbm_enable_t.DSDBM_DISABLED) Or _
            ChangeMenuItemState(objGBMenu, uichwm_menuActionId_t.UICHWM_FM_GPSEXT, dsdbm_enable_t.DSDBM_DISABLED)

        'Disable Location Services if GPS Info and Touchscreen Navigation are not enabled
        'Find out if GPS Info is enabled
        If Not IsMenuItemEnabled(objGBMenu, uichwm_menuActionId_t.UICHWM_FM_GPS_INFO) Then
            'Find out if Touchscreen Navigation is enabled
            If Not IsMenuItemEnabled(objGBMenu, uichwm_menuActionId_t.UICHWM_FM_TOUCHSCREEN_NAV) Then
                bolRequiresReset = bolRequiresReset Or ChangeMenuItemState(objGBMenu, uichwm_menuActionId_t.UICHWM_FM_LOCATION_SERVICES, dsdbm_enable_t.DSDBM_DISABLED)
            End If
        End If

        Return bolRequiresReset
    End Function

    Public Sub DisableTerminalRepeaterMenuItems(ByVal tier As Itier)
        ' Disable the repeater and remote programming menu selections
        Dim objGBMenu As IdbItem = tier.CurrentProvider.HeadPartition.Items(DSDBM_APCO_MENU)
        ' Remote programming stays as it is only on a tri-mode tier that has mobile remote
        ' programming enabled. The repeater item below is always disabled.
        If Not IsTriModeProgTier(tier.CurrentTierInfo.TierName) OrElse Not IsMenuItemEnabled(tier.CurrentProvider, DSDBM_APCO_MENU, uichwm_menuActionId_t.UICHWM_REMOTE_RADIO_PROGRAMMING_ENABLE_MOBILE) Then
            ChangeMenuItemState(objGBMenu, uichwm_menuActionId_t.UICHWM_REMOTE_RADIO_PROGRAMMING_ENABLE, dsdbm_enable_t.DSDBM_DISABLED)
        End If
        ChangeMenuItemState(objGBMenu, uichwm_menuActionId_t.UICHWM_REPEATER_ON, dsdbm_enable_t.DSDBM_DISABLED)
    End Sub

    Public Function IsLocationServicesMenuItem(ByVal lngMenuId As uichwm_menuActionId_t) As Boolean
        Return (lngMenuId = uichwm_menuActionId_t.UICHWM_FM_LOCATION_SERVICES Or _
        lngMenuId = uichwm_menuActionId_t.UICHWM_FM_GPS_POSITION_STAMP_SERVICES Or _
        lngMenuId = uichwm_menuActionId_t.UICHWM_FM_GPSEXT Or _
        lngMenuId = uichwm_menuActionId_t.UICHWM_FM_GPS_INFO)
    End Function

    Public Function IsTerminalRepeaterItemEnabled(ByVal provider As Iprovider) As Boolean
        ' The menu action is checked on record 1 of the APCO menu, under the main radio screen.
        Const recordNumber As Integer = 1
        Return IsMenuActionEnabled(provider, DSDBM_APCO_MENU, recordNumber, uichwm_menuActionId_t.UICHWM_MAIN_RADIO_SCREEN, uichwm_menuActionId_t.UICHWM_REPEATER_ON)
    End Function

    Public Function GetMenuId(ByVal menuStructure As IdbItem, ByVal recordNumber As Integer) As Integer
        Return menuStructure.Fields("DSDBM_APCO_MENU_WINDOW_ID").ValueLong(recordNumber)
    End Function

    ''' <summary>
    ''' Set the custom menu string value for the override menu
    ''' </summary>
    ''' <param name="tier">target tier</param>
    Public Sub SetCustomRepeaterToggleMenuString(ByVal tier As Itier)
        ' The new menu string would have been defined in the MenuCustomStrings form.
        ' Since this form did not exist earlier, the menu string value in the new Tx/Rx and Repeater screen
        ' was pre-defined in the program memory
        SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL", uichwm_menuLabelId_t.UICHWM_MENU_STR_TX_REP)
    End Sub

    ''' <summary>
    ''' Set the custom menu strings for the repeater access and channel access screens.
    ''' </summary>
    ''' <param name="tier">target tier</param>
    Public Sub SetCustomRepeaterMenuStrings(ByVal tier As Itier)
        ' All three repeater labels take the same DSDBM_CUSTOM_REPEATER_LABEL value.
        SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_LABEL", uichwm_menuLabelId_t.UICHWM_MENU_STR_RPTR_CTRL_ON)
        SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_LABEL", uichwm_menuLabelId_t.UICHWM_MENU_STR_RPTR_CTRL_OFF)
        SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_LABEL", uichwm_menuLabelId_t.UICHWM_MENU_STR_REPEATER)

    End Sub

    Public Sub SetCustomMenuString(ByVal tier As Itier, ByVal virtualField As String, ByVal labelId As uichwm_menuLabelId_t)
        Dim part As IdbPartition = tier.CurrentProvider.HeadPartition
        Dim menuLevelOverriddenString As String

        ' The new menu string(s) would have been defined in the MenuCustomStrings form.
        ' Since this form did not exist earlier, the menu string value in the new Tx/Rx and Repeater screen
        ' was pre-defined in the program memory and it would be assigned a framework value.
        menuLevelOverriddenString = part.Items(DSDBM_OEM_INFO_RW).Fields(virtualField).ValueString(1)
        SetCustomApcoMenuLabel(tier, labelId, menuLevelOverriddenString)
    End Sub

    'Post transfer processing extension
    Public Sub PostTransferProcessing(ByVal destinationTier As Itier, ByVal destinationPartition As IdbPartition, ByVal sourcePartition As IdbPartition)
        ' The whole label transfer is skipped when the destination has no item 5, or when the
        ' source has no head partition (a TM8100 file has only the main partition, so no menu).
        If destinationPartition.Items.Exists(5) AndAlso sourcePartition IsNot Nothing Then
            'Transfer the menu items
            TransferCommonVirtualMenuItems(sourcePartition.Items(DSDBM_APCO_MENU), destinationPartition.Items(DSDBM_APCO_MENU), destinationTier)

            ' TM 8200 DB 3.89 and less will use the old menu strings which were in the OEM info table and
            ' which are not shared between the T8200 and TM9000/8100/9100 families of tiers

            Dim sourceVirtualPartition As IdbItem = sourcePartition.Items(DSDBM_OEM_INFO_RW)
            ' These labels come from the OEM info table of the source partition and are written
            ' into the APCO and popup menus of the destination.
            Dim enableCustomMenuString As String = sourceVirtualPartition.Fields("DSDBM_CUSTOM_ZONES_MENU_LABEL").ValueString(1)
            Dim instantZoneChangeMenuString As String = sourceVirtualPartition.Fields("DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL").ValueString(1)
            Dim repeaterToggleMenuString As String = sourceVirtualPartition.Fields("DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL").ValueString(1)
            SetCustomApcoMenuLabel(destinationTier, uichwm_menuLabelId_t.UICHWM_MENU_STR_ZONE, enableCustomMenuString)
            SetCustomPopupMenuLabel(destinationTier, uichwm_menuLabelId_t.UICHWM_POPUP_CH_ZONE, instantZoneChangeMenuString)
            SetCustomApcoMenuLabel(destinationTier, uichwm_menuLabelId_t.UICHWM_MENU_STR_TX_REP, repeaterToggleMenuString)

            ' The repeater access labels are read from the destination OEM info, after the labels
            ' above have been copied from the source.
            SetCustomRepeaterMenuStrings(destinationTier)
        End If
    End Sub

End Class
