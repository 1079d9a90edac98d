Imports Types
Imports XpaCore
Imports XpaCore.CommonTier

Partial Module modBackwardsCompatibility

    ''' <summary>
    ''' Maps the data of one database version onto the adjacent database version,
    ''' in either direction, and checks that the data can be held by the destination version.
    ''' </summary>
    ''' <param name="tier">dc tier to send messages on.</param>
    ''' <param name="SourceKey">Key of the source database version.</param>
    ''' <param name="objSrcProvider">Provider holding the source data.</param>
    ''' <param name="DestKey">Key of the destination database version.</param>
    ''' <param name="objDestProvider">Provider receiving the converted data.</param>
    ''' <param name="blnLastBackwardsCompatibilityCall">Indicator this is the last backwards compatibility call in the chain.</param>
    ''' <returns>success indicator</returns>
    Public Function BackwardsCompatibility(
                        tier As Itier,
                        ByVal SourceKey As String,
                        ByVal objSrcProvider As Iprovider,
                        ByVal DestKey As String,
                        ByVal objDestProvider As Iprovider,
                        ByVal blnLastBackwardsCompatibilityCall As Boolean) As Boolean

        'Store the new and old head and torso partitions
        Dim objSrcHeadPartition As IdbPartition = objSrcProvider.HeadPartition
        ' The partition handles are read before objSrcProvider can be reassigned from er further
        ' down. objSrcHeadPartition and objSrcTorsoPartition therefore always refer to the
        ' provider passed in.
        Dim objSrcTorsoPartition As IdbPartition = objSrcProvider.TorsoPartition
        Dim objDestHeadPartition As IdbPartition = objDestProvider.HeadPartition
        Dim objDestTorsoPartition As IdbPartition = objDestProvider.TorsoPartition

        ' blnReturn starts True, so branches with an empty body, such as 243->242, report success.
        Dim blnReturn As Boolean = True
        Dim idbLastTorsoPartition As IdbPartition
        ' arrPtr receives the matching record numbers from each FindMatches call and is
        ' overwritten by every later call.
        Dim arrPtr() As Integer
        Dim intItemNumber As Integer

        Dim strShortDestKey As String
        ' This is the version part after the first "." in DestKey. For example, "TM9000.0204"
        ' gives "0204", and CInt gives 204. A DestKey with no "." yields the whole key, which CInt
        ' cannot convert, so it throws.
        strShortDestKey = Mid$(DestKey, InStr(DestKey, ".") + 1)

        'For each partition store the version number
        For Each idbLastTorsoPartition In objDestProvider.colPartitions
            ' Every destination partition is stamped with the destination version before any
            ' mapping. The stamp is therefore already in place when a later check returns False.
            idbLastTorsoPartition.Items(DSDBM_ITEM_DATABASEVERSION).Fields("Databaseversion").ValueLong(1) = CInt(strShortDestKey)
        Next

        'Perform backwards compatibility accommodation between
        'source and destination databases.
        '
        'This is required when data is modified from one version to the next.  For
        'example, while loading the older (source) version an allocation needs to be
        'changed to map to a new allocation type.
        Select Case SourceKey & "->" & DestKey
            ' Keys are "Source->Dest" and list only adjacent versions. TM9000 and TP9000 share
            ' each branch unless split. Any other pair reaches Case Else and fails, so callers
            ' must step one version at a time.
            Case "TM9000.0100->TM9000.0204", "TP9000.0100->TP9000.0204"
                SortChannelsByNr(objSrcProvider, objDestProvider)

                OnLoadDB201(tier, objSrcProvider, objDestProvider)
                OnLoadDB203(tier, objSrcProvider, objDestProvider)
                Map3WaySelectorDB203To204(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0204->TM9000.0100", "TP9000.0204->TP9000.0100"
                ' The downgrade runs the upgrade steps in reverse order, with sorting by ID last,
                ' mirroring the 0100->0204 path that sorts by number first.
                Map3WaySelectorDB204To203(tier, objSrcProvider, objDestProvider)
                OnLoadDB202(tier, objSrcProvider, objDestProvider)
                OnLoadDB200(tier, objSrcProvider, objDestProvider)
                SortChannelsByID(objSrcProvider, objDestProvider)

            Case "TM9000.0204->TM9000.0210", "TP9000.0204->TP9000.0210"
                MapAudibleIndicatorDB204To210(tier, objSrcProvider, objDestProvider)
                OnLoadDB101(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0210->TM9000.0204", "TP9000.0210->TP9000.0204"
                MapDatabaseChangesDB210ToDB204(tier, objSrcProvider, objDestProvider)
                ' Default radio menu items are loaded after the 210->204 mapping here, but before
                ' the mapping in the 210->242 and 242->210 steps.
                LoadProviderDefaultRadioMenuItems(objDestProvider)
                OnSaveDB101(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0210->TM9000.0242", "TP9000.0210->TP9000.0242"
                LoadProviderDefaultRadioMenuItems(objDestProvider)
                MapDatabaseChangesDB210ToDB242(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0242->TM9000.0210", "TP9000.0242->TP9000.0210"
                LoadProviderDefaultRadioMenuItems(objDestProvider)
                MapDatabaseChangesDB242ToDB210(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0242->TM9000.0243", "TP9000.0242->TP9000.0243"
                MapDatabaseChangesDB242ToDB243(tier, objSrcProvider, objDestProvider)
            Case "TM9000.0243->TM9000.0242", "TP9000.0243->TP9000.0242"
            Case "TM9000.0243->TM9000.0244", "TP9000.0243->TP9000.0244"
                MapDatabaseChangesDB243ToDB244(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0244->TM9000.0243", "TP9000.0244->TP9000.0243"
            Case "TM9000.0244->TM9000.0253", "TP9000.0244->TP9000.0253"
                GPIOEnumerationsToBlue(objSrcProvider, objDestProvider)
                ScrollLskKeyMenuToBlue(objSrcProvider, objDestProvider)
                MenuToBlue(objSrcProvider, objDestProvider)
                gobjLocalTier.MenuEdit.APCOUpdateMenuDb244ToDb252(objDestProvider)
                gobjLocalTier.KeySettings.MapToBlue(objSrcProvider, objDestProvider)
                MapEditableScanGroupsToMrBlue(objSrcProvider, objDestProvider)
                MapStandardsComplianceToMrBlue(objSrcProvider, objDestProvider)
                UpdateTrunkingItems(objSrcProvider, objDestProvider)
                MapBandsToMrBlue(tier, objSrcProvider, objDestProvider)
                ' Only the TP9000 tier gets the security lock default and selector mapping on this
                ' upgrade.
                If tier.CurrentTierInfo.TierName = "TP9000" Then
                    'this is a new field that gets defaulted in at 253
                    objDestProvider.Items(DSDBM_ITEM_SECURITY_SETTINGS).Fields("DSDBM_SECURITY_LOCK_SETTING").ValueLong(1) = 0
                    MapSelectorsToMrBlue(objSrcProvider, objDestProvider)
                End If

            Case "TM9000.0253->TM9000.0244", "TP9000.0253->TP9000.0244"
                gobjLocalTier.MenuEdit.APCOUpdateMenuDbV252ToDb244(objDestProvider)
                GPIOEnumerationsFromBlue(objSrcProvider, objDestProvider)
                RebuildAudibleIndicatorsFromMrBlue(objSrcProvider, objDestProvider)
                ScrollLskKeyMenuFromBlue(objSrcProvider, objDestProvider)
                MenuFromBlue(objSrcProvider, objDestProvider)
                gobjLocalTier.KeySettings.MapFromBlue(objSrcProvider, objDestProvider)
                With objDestProvider.Items(DSDBM_ITEM_ALPHA_LABELS).Fields("DSDBM_ALPHA_LABEL_TYPE")
                    .ReplaceLong(41, 0)
                    .ReplaceLong(40, 0)
                End With
                If (tier.TierName = "TM9000") Then
                    With objDestProvider.Items(DSDBM_ITEM_16WAY_ZONES)
                        Dim intItemNum As Integer
                        ' The 16-way zones are padded up to MinRecords. The record numbered 1 gets
                        ' label reference 0 and every other added record gets 1, and each position
                        ' equals its record number. For example, an empty item with MinRecords 3
                        ' gets references 0, 1, 1 and positions 1, 2, 3.
                        While .RecordCount < .MinRecords
                            intItemNum = .AddRecord
                            .Fields("DSDBM_16_WAY_ZONE_LABEL_REF").ValueLong(intItemNum) = If(intItemNum = 1, 0, 1)
                            .Fields("DSDBM_16_WAY_POSITION").ValueLong(intItemNum) = intItemNum
                        End While
                    End With
                    With objDestProvider.Items(DSDBM_ITEM_16WAY_SELECTOR_MODE)
                        .AddRecord()
                        ' The zone label reference is written to record 1, whatever record number
                        ' AddRecord returned.
                        .Fields("DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(1) = 1
                    End With
                End If
                MapEditableScanGroupsFromMrBlue(objSrcProvider, objDestProvider)
                MapStandardsComplianceFromMrBlue(objSrcProvider, objDestProvider)
                ' DataCCDIPort is set to 1 on every 253->244 downgrade, whatever the source held.
                objDestProvider.Items(DSDBM_ITEM_SERIAL).Fields("DataCCDIPort").ValueLong(1) = 1
                If tier.CurrentTierInfo.TierName = "TP9000" Then
                    MapSelectorsFromMrBlue(objSrcProvider, objDestProvider)
                End If

            Case "TM9000.0253->TM9000.0254", "TP9000.0253->TP9000.0254"
                gobjLocalTier.MenuEdit.APCOUpdateMenuDb253ToDb254(objDestProvider)

                'The lowest allowed priority sample time has increased from 16 to 500.
                'Forcibly increase it in compatible data.
                If (objDestProvider.Field("BusyPrioritySampleTime_t9k").ValueLong(1) < 500 And objDestProvider.Field("BusyPrioritySampleTime_t9k").ValueLong(1) <> 0) Then
                    objDestProvider.Field("BusyPrioritySampleTime_t9k").ValueLong(1) = 500
                End If
                If (objDestProvider.Field("CapturedChanPriSampleTime_t9k").ValueLong(1) < 500 And objDestProvider.Field("CapturedChanPriSampleTime_t9k").ValueLong(1) <> 0) Then
                    objDestProvider.Field("CapturedChanPriSampleTime_t9k").ValueLong(1) = 500
                End If

            Case "TM9000.0254->TM9000.0253", "TP9000.0254->TP9000.0253"
                gobjLocalTier.MenuEdit.APCOUpdateMenuDbV254ToDb253(objDestProvider)

                ' On the way down only the field minimum is lowered to 50; the stored values are
                ' not changed, so 500 stays 500.
                objDestProvider.Field("BusyPrioritySampleTime_t9k").Min = 50
                objDestProvider.Field("CapturedChanPriSampleTime_t9k").Min = 50

                ' The destination zone count is checked against 26 here, and a False result stops
                ' the conversion.
                If Not (gobjLocalTier.Zones.CheckMaxZonesBackwardsCompatibility(objDestProvider, tier.Messenger, 26)) Then
                    Return False
                End If
                gobjLocalTier.TrunkedNetwork.SystemIDBackCompat254to253(objDestProvider)

            Case "TM9000.0254->TM9000.0255", "TP9000.0254->TP9000.0255"
                ' The offsets are changed to Hz here; the 255->254 step changes them back to MHz.
                gobjLocalTier.Channels.ChangeOffsetToHz(objDestProvider)

            Case "TM9000.0255->TM9000.0254", "TP9000.0255->TP9000.0254"
                If (gobjLocalTier.TalkGroups.CheckGroupMembersMax(objDestProvider) = False) Then
                    ' The group member check runs before the offset conversion, so a failure
                    ' leaves the offsets in Hz.
                    Dim strCheck As String = TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo16GroupMembersPerTalkgroupAnd416GroupMe
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                gobjLocalTier.Channels.ChangeOffsetToMhz(objDestProvider)
            Case "TM9000.0255->TM9000.0256", "TP9000.0255->TP9000.0256"
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                MapDatabaseChangesDB255ToDB256(tier, objSrcProvider, objDestProvider)
                RebuildAudibleIndicatorsToMrBlue(objSrcProvider, objDestProvider)

            Case "TM9000.0256->TM9000.0255", "TP9000.0256->TP9000.0255"
                ' The menu is rebuilt only when the band mapping succeeds; a failure returns False
                ' at once.
                blnReturn = MapBandsFromMrBlue(tier, objSrcProvider, objDestProvider)
                If Not blnReturn Then Return False
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

            Case "TM9000.0257->TM9000.0256", "TP9000.0257->TP9000.0256"
                ' A count of 513 channels or more fails; 512 passes.
                If (objSrcProvider.Items(DSDBM_ITEM_CHANNEL).RecordCount > 512) Then
                    Dim strCheck As String = TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo512ChannelsInTotaldeleteSomeChannelsToM
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                ' Any unit ID or call ID from 10000000 to 16777215 fails, and 9999999 passes. Or
                ' evaluates both searches even when the first one matches.
                If (objSrcProvider.Items(DSDBM_ITEM_OPTIONS).Fields("DSDBM_NETWORK_APCO_UNIT_ID").FindMatchesRangeLong(10000000, 16777215, arrPtr) Or _
                    objSrcProvider.Items(DSDBM_ITEM_CONV_CHAN_INFO).Fields("DSDBM_APCO_CALL_ID").FindMatchesRangeLong(10000000, 16777215, arrPtr)) Then

                    Dim strCheck As String = TerminalSupportSoftwareResources.Properties.Resources.P25RadioIdCallUnitIdOrInhibitUninhibitRxIdCannotHaveValueGreaterThan9999999ForThisDatabaseVersion
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If

            Case "TM9000.0256->TM9000.0257", "TP9000.0256->TP9000.0257"

            Case "TM9000.0260->TM9000.0257", "TP9000.0260->TP9000.0257"
                MapDatabaseChangesDB260ToDB257(objSrcProvider, objDestProvider)

            Case "TM9000.0257->TM9000.0260", "TP9000.0257->TP9000.0260"
                MapDatabaseChangesDB257ToDB260(objSrcProvider, objDestProvider)

            Case "TM9000.0260->TM9000.0265", "TP9000.0260->TP9000.0265"
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                ' eu keeps the 0260 source custom labels item so the 265->266 step can put those
                ' records back after the 0265 format has dropped them.
                eu = objSrcProvider.Items(DSDBM_ITEM_CUSTOM_LABELS)

            Case "TM9000.0265->TM9000.0260", "TP9000.0265->TP9000.0260"
                Dim strCheck As String = String.Empty
                ' The Repeater and GPS info menu entries only raise a warning, and the conversion
                ' continues. These checks read tier.CurrentProvider rather than objSrcProvider.
                If gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITEM_MENU, 1, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_16WAY_GROUP, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_REPEATER) Then
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemov
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                End If
                If gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITEM_MENU, 1, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_16WAY_GROUP, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_GPSINFO) Then
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryGpsInfoItWillBeRemovedFromTheM
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                End If

                ' Any one of these six function key assignments stops the downgrade. Or evaluates
                ' all six lookups.
                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_DUAL_BODY_MODE) Or _
                    gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_SINGLE_BODY_MODE) Or _
                    gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_DUAL_SINGLE_BODY_MODE) Or _
                    gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_ACTIVE_RADIO_SELECTION) Or _
                    gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_GPS_DISPLAY_TOGGLE) Or _
                    gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, PCAPPS_FUNCTIONKEY_CHANNEL_SELECT_00) Then

                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TheFollowingFunctionKeySettingsOfDualBodyModeSingleBodyModeDualsingleBodyModeSwitchActiveRadioGpsDisp
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                With objDestProvider.Items(DSDBM_ITEM_CONFIG_IO)
                    ' A repeater input action or a leader indicator output action stops the
                    ' downgrade before the menu is rebuilt.
                    If (.Fields("DigitalIOInputActivationAction").FindMatchesLong(dcdio_inputState_t.DCDIO_CONFIG_I_REPEATER, arrPtr)) Or (.Fields("DigitalIOInputDeactivationAction").FindMatchesLong(dcdio_inputState_t.DCDIO_CONFIG_I_REPEATER, arrPtr)) Then
                        strCheck = TerminalSupportSoftwareResources.Properties.Resources.RepeaterIsNotSupportedAsADigitalIoInputActionForThisDatabaseVersionPleaseRemoveThisDigitalI
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    If (objDestProvider.Items(DSDBM_ITEM_CONFIG_IO_OUTPUT).Fields("DigitalIOOutputAction").FindMatchesLong(dcdio_outputState_t.DCDIO_CONFIG_O_RADIO_IS_LEADER_IND, arrPtr)) Then
                        strCheck = TerminalSupportSoftwareResources.Properties.Resources.RadioIsMasterIsNotSupportedAsAnDigitalIoOutputActionForThisDatabaseVersionPleaseRemoveThisDigitalIoAc
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End With
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                ' The destination provider is the first argument here, unlike most calls in this
                ' method.
                TrimRadioName(objDestProvider, objSrcProvider)

            Case "TM9000.0265->TM9000.0266", "TP9000.0265->TP9000.0266"
                ' DeNormaliseConrastLevel reverses this step on the 266->265 downgrade.
                NormaliseConrastLevel(tier, objSrcProvider, objDestProvider)

                'Add in label records that would have been lost.
                If eu IsNot Nothing Then
                    ' The destination custom labels item is cleared first, so the records from eu
                    ' replace it rather than being added to it.
                    objDestProvider.ClearItemValues(DSDBM_ITEM_CUSTOM_LABELS, True)
                    eu.CopyToItem(objDestProvider.Items(DSDBM_ITEM_CUSTOM_LABELS))
                    eu = Nothing
                End If
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

            Case "TM9000.0266->TM9000.0265", "TP9000.0266->TP9000.0265"
                DeNormaliseConrastLevel(tier, objSrcProvider, objDestProvider)

            Case "TM9000.0267->TM9000.0266", "TP9000.0267->TP9000.0266"
                MapDatabaseChangesDB267ToDB266(objSrcProvider, objDestProvider)

            Case "TM9000.0266->TM9000.0267", "TP9000.0266->TP9000.0267"
                MapDatabaseChangesDB266ToDB267(objSrcProvider, objDestProvider)

            Case "TM9000.0268->TM9000.0267", "TP9000.0268->TP9000.0267"
                MapDatabaseChangesDB268ToDB267(objSrcProvider, objDestProvider)

            Case "TM9000.0267->TM9000.0268", "TP9000.0267->TP9000.0268"
                MapDatabaseChangesDB267ToDB268(objSrcProvider, objDestProvider)

            Case "TM9000.0268->TM9000.0269", "TP9000.0268->TP9000.0269"
                ' This upgrade can fail: APCO TIA compliance combined with band K5 in the source
                ' stops it.
                If (objSrcProvider.Items(DSDBM_ITEM_MODE).Fields("DSDBM_GLOBAL_STANDARDS_COMPLIANCE").ValueLong(1) = dssc_standardsCompliance_t.SSC_STANDARDS_COMPLIANCE_APCO_TIA And _
                   objSrcProvider.Items(DSDBM_ITEM_MODE).Fields("Band").ValueLong(1) = DSDBM_BAND_ENUM.DSDBM_BAND_K5) Then
                    Dim strCheck As String = TerminalSupportSoftwareResources.Properties.Resources.AustralianComplianceStandardsAreNotAvailableForK5BandDataNotSupported
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

            Case "TM9000.0269->TM9000.0268", "TP9000.0269->TP9000.0268"
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

            Case "TM9000.0269->TM9000.0302", "TP9000.0269->TP9000.0302"
                With objDestProvider.Items(DSDBM_ITEM_CALLOUT)
                    Dim i As Integer
                    ' Every tone callout whose number is 1 gets a repeat interval of 200. An empty
                    ' item is left unchanged.
                    For i = 1 To .RecordCount
                        If (.Fields("CalloutType").ValueLong(i) = ddsg_CalloutType_t.DSG_CALLOUT_TYPE_TONE And _
                            .Fields("CalloutNumber").ValueLong(i) = 1) Then
                            .Fields("CalloutRepeatInterval").ValueLong(i) = 200
                        End If
                    Next
                End With
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

            Case "TM9000.0302->TM9000.0269", "TP9000.0302->TP9000.0269"
                ' On TP9000 a Lock Squelch Radio key stops the downgrade. Otherwise the security
                ' lock setting is cleared in both the head and torso partitions.
                If (tier.CurrentTierInfo.TierName = "TP9000") Then
                    If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_RADIO_LOCK) Then
                        Dim strCheck As String = TerminalSupportSoftwareResources.Properties.Resources.LockRadioForPortablesIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinuing
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    objDestTorsoPartition.Field("DSDBM_SECURITY_LOCK_SETTING").ValueLong(1) = 0
                    objDestHeadPartition.Field("DSDBM_SECURITY_LOCK_SETTING").ValueLong(1) = 0
                End If

                ' FindLong returns -1 when no match exists, so any zone scan type stops the
                ' downgrade.
                If objSrcProvider.Items(DSDBM_ITEM_REPEATER_ID).Fields("ScanType").FindLong(scanType_t.UICHWM_SCAN_TYPE_ZONE) <> -1 Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.InzoneScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsBefo
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

                ' This check reads the destination torso partition and runs after the menu
                ' rebuild, so a failure here returns with the menu already rebuilt.
                For i As Integer = 1 To objDestTorsoPartition.Items(DSDBM_ITEM_REPEATER_ID).RecordCount
                    If objDestTorsoPartition.Items(DSDBM_ITEM_REPEATER_ID).Fields("ScanGroupDisplayIndicator").ValueLong(i) = ddbds_sgDisplayIndicator_t.DDS_SG_DISPLAY_INDICATOR_ALWAYS_GROUP_INFO Then
                        Dim strCheck As String
                        strCheck = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreGroupsHasTheScanGroupDisplayIndicatorSetToAlwaysGroupInfoThisIsNotSupportedInThisDatabaseVe
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
            Case "TM9000.0302->TM9000.0320", "TP9000.0302->TP9000.0320"
                Dim intItemNumber2 As Integer
                Dim intNetPointer As Integer
                Dim intIndex As Integer

                ' HOME_NET is rebuilt from scratch. Each OPTIONS record i gives four records,
                ' taking the profile ID from DUPNET NetworkPointer(i) and the source ID from
                ' fields _1 to _4. For example, 3 networks give 12 records. DUPNET is read by the
                ' same index, so it needs at least as many records as OPTIONS.
                objDestProvider.ClearItemValues(DSDBM_ITEM_HOME_NET, True)
                For i As Integer = 1 To objSrcProvider.Items(DSDBM_ITEM_OPTIONS).RecordCount
                    intNetPointer = objSrcProvider.Items(DSDBM_ITEM_DUPNET).Fields("NetworkPointer").ValueLong(i)

                    For intIndex = 1 To 4
                        intItemNumber2 = objDestProvider.Items(DSDBM_ITEM_HOME_NET).AddRecord
                        objDestProvider.Items(DSDBM_ITEM_HOME_NET).Fields("DSDBM_APCO_INHIBIT_PROFILE_ID").ValueLong(intItemNumber2) = intNetPointer

                        objDestProvider.Items(DSDBM_ITEM_HOME_NET).Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(intItemNumber2) = _
                        objSrcProvider.Items(DSDBM_ITEM_OPTIONS).Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_" & intIndex).ValueLong(i)
                    Next
                Next

                gobjLocalTier.MDC.RegisterUpgradeSourceProvider(SourceKey, objSrcProvider)

                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                ' Every group's MaxGroupMembers is set to 50, replacing any value it held.
                For i As Integer = 1 To objDestProvider.Items(DSDBM_ITEM_REPEATER_ID).RecordCount
                    objDestProvider.Items(DSDBM_ITEM_REPEATER_ID).Fields("MaxGroupMembers").ValueLong(i) = 50
                Next

            Case "TM9000.0320->TM9000.0302", "TP9000.0320->TP9000.0302"
                If Not gobjLocalTier.TrunkedNetwork.ValidateForAntiCloning(tier) Then
                    Dim strCheck As String = TerminalSupportSoftwareResources.Properties.Resources.AnticloningIsEnabledForThisDataYouCannotSaveOrProgramTheDataToAPreviousDatabaseVersion
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If

                If objSrcProvider.Items(DSDBM_ITEM_REPEATER_ID).Fields("Scantype").FindLong(scanType_t.UICHWM_SCAN_TYPE_TGNAME) <> -1 Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TalkgroupScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsB
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' The second mapping runs only if the first returned True, and either failure
                ' stops the downgrade.
                blnReturn = MapDatabaseChangesDB316ToDB315(tier, objSrcProvider, objDestProvider)
                If blnReturn Then blnReturn = MapDatabaseChangesDB315ToDB302(tier, objSrcProvider, objDestProvider)
                If Not blnReturn Then Return False
                With objDestProvider.Items(DSDBM_ITEM_ALPHA_LABELS).Fields("DSDBM_ALPHA_LABEL_TYPE")
                    .ReplaceLong(44, 0)
                    .ReplaceLong(45, 0)
                End With

                ' The MDC downgrade and menu rebuild happen before the backlight key check, so a
                ' failure there returns with the destination already changed.
                gobjLocalTier.MDC.DowngradeDatabaseTo302(DestKey, objDestProvider)
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_LEVEL) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.BacklightingLevelOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinu
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If


            Case "TM9000.0320->TM9000.0323", "TP9000.0320->TP9000.0323"
                gobjLocalTier.MDC.RegisterUpgradeSourceProvider(SourceKey, objSrcProvider)
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(SourceKey, objSrcProvider)

            Case "TM9000.0323->TM9000.0320", "TP9000.0323->TP9000.0320"

                ' The result of this mapping becomes the step's return value. The two-tone steps
                ' below run whether or not it succeeded.
                blnReturn = MapDatabaseChangesDB323ToDB320(tier, objSrcProvider, objDestProvider)

                With gobjLocalTier.TwoToneSignalling
                    .RegisterDowngradeSource(SourceKey, objSrcProvider)
                    .DowngradeToDatabase320(DestKey, objDestProvider)
                End With

            Case "TM9000.0323->TM9000.0324", "TP9000.0323->TP9000.0324"
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                gobjLocalTier.MDC.RegisterUpgradeSourceProvider(SourceKey, objSrcProvider)
                gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(SourceKey, objSrcProvider)


            Case "TM9000.0324->TM9000.0323", "TP9000.0324->TP9000.0323"
                ' Either crossband function key, or band H4 in the source, stops the downgrade.
                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_CROSSBAND_HUNT_FORCE_TOGGLE) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.CrossbandHuntForceToggleOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBefore
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_CROSSBAND_HUNT_TOGGLE) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.CrossbandHuntToggleOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeConti
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                If objSrcProvider.Items(DSDBM_ITEM_MODE).Fields("Band_T9k").ValueLong(1) = DSDBM_BAND_ENUM.DSDBM_BAND_H4 Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.H4BandNotSupportedInThisDatabaseVersion
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                ' Forced compliance runs only on the last call, while downgrade source
                ' registration runs on every step.
                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.MDC.ForceDatabase347Compliance(DestKey, objDestProvider)
                gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(SourceKey, objSrcProvider)
                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.TwoToneSignalling.ForceDatabase347Compatibility(DestKey, objDestProvider)

            Case "TM9000.0324->TM9000.0336", "TP9000.0324->TP9000.0336"
                ' er and es are module-level and outlive this call. er keeps the 0324 provider and
                ' es keeps its 2-tone item, for a later 336->324 downgrade or 337->347 upgrade in
                ' the chain.
                er = objSrcProvider
                'Store 2 tone items
                es = objSrcProvider.Items(DSDBM_ITEM_2_TONE)
                blnReturn = True
                gobjLocalTier.MDC.RegisterUpgradeSourceProvider(SourceKey, objSrcProvider)
                gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(SourceKey, objSrcProvider)
                blnReturn = True

            Case "TM9000.0336->TM9000.0324", "TP9000.0336->TP9000.0324"
                ' The source is swapped for er, which an earlier 324->336 or 347->337 step set.
                ' The timer values below are therefore read from that stored provider, not from
                ' the 0336 provider passed in. This step relies on er having been set before it
                ' runs.
                objSrcProvider = er
                Dim intRecord As Integer
                ' The rekey timer takes the Kind3 response timer with a floor of 20. For example,
                ' 15 becomes 20, 20 stays 20 and 45 stays 45. Records are matched by index, so the
                ' source needs at least as many DTMF sequence records as the destination.
                For intRecord = 1 To objDestProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).RecordCount
                    objDestProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).Fields("DSDBM_APCO_OTAR_REKEY_TIMER").ValueLong(intRecord) = _
                        If(objSrcProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).Fields("DSDBM_APCO_OTAR_KIND3_RSP_TIMER").ValueLong(intRecord) <= 20, _
                                 20, _
                                 objSrcProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).Fields("DSDBM_APCO_OTAR_KIND3_RSP_TIMER").ValueLong(intRecord))
                Next
                er = Nothing
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

                'add 2 tone items back to the database
                es.CopyToItemOverwrite(objDestProvider.Items(DSDBM_ITEM_2_TONE))
                es = Nothing

                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.MDC.ForceDatabase347Compliance(DestKey, objDestProvider)
                gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(SourceKey, objSrcProvider)
                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.TwoToneSignalling.ForceDatabase347Compatibility(DestKey, objDestProvider)

                blnReturn = True

            Case "TM9000.0336->TM9000.0337", "TP9000.0336->TP9000.0337"
                gobjLocalTier.MDC.RegisterUpgradeSourceProvider(SourceKey, objSrcProvider)
                gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(SourceKey, objSrcProvider)
                blnReturn = True

            Case "TM9000.0337->TM9000.0336", "TP9000.0337->TP9000.0336"
                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.MDC.ForceDatabase347Compliance(DestKey, objDestProvider)
                gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(SourceKey, objSrcProvider)
                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.TwoToneSignalling.ForceDatabase320Compatibility(DestKey, objDestProvider)
                blnReturn = True

            Case "TM9000.0337->TM9000.0347", "TP9000.0337->TP9000.0347"
                ' er is Nothing when no stored provider is waiting from a 347->337 downgrade. Then
                ' this is a plain upgrade: tamper checks are computed and the source
                ' PROGRAMMED_UIDS item is kept in et. Otherwise the stored provider replaces the
                ' source, and its 2-tone item and timers are carried forward.
                If er Is Nothing Then
                    Dim strSn As String
                    strSn = objDestProvider.SerialNumber.ToString()

                    For i As Integer = 1 To objDestProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS).RecordCount
                        'Tamper check is built from the anti cloning setting and the radio serial number
                        Dim input As String
                        ' The tamper check input is the anti-cloning value as decimal text
                        ' followed by the serial number. For example, 1 and serial 12345678 give
                        ' "112345678", which is then passed to TEAEncryptString.
                        input = CStr(objDestProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS).Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(i)) & strSn
                        objDestProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS).Fields("DSDBM_DATA_TAMPER_CHECK").ValueString(i) = tier.Messenger.TEAEncryptString(input, "", True)

                    Next

                    For intNetwork As Integer = 1 To objDestProvider.Items(DSDBM_ITEM_OPTIONS).RecordCount
                        objDestProvider.Items(DSDBM_ITEM_OPTIONS).Fields("DSDBM_NETWORK_PACKET_DATA_LINK_ROAMING").ValueLong(intNetwork) = 0
                    Next
                    gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

                    'Store programmed uid items
                    et = objSrcProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS)

                Else

                    ' es is taken from er before er is cleared, so a later 347->349 step can
                    ' restore the 2-tone records.
                    es = er.Items(DSDBM_ITEM_2_TONE)
                    objSrcProvider = er
                    er = Nothing

                    For intRecord As Integer = 1 To objDestProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).RecordCount
                        ' This is the reverse of the 336->324 mapping: the Kind3 response timer is
                        ' copied back from the rekey timer, with no floor applied.
                        objDestProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).Fields("DSDBM_APCO_OTAR_KIND3_RSP_TIMER").ValueLong(intRecord) = _
                            objSrcProvider.Items(DSDBM_ITEM_DTMF_SEQUENCES).Fields("DSDBM_APCO_OTAR_REKEY_TIMER").ValueLong(intRecord)

                    Next

                    For intNetwork As Integer = 1 To objDestProvider.Items(DSDBM_ITEM_OPTIONS).RecordCount
                        objDestProvider.Items(DSDBM_ITEM_OPTIONS).Fields("DSDBM_NETWORK_PACKET_DATA_LINK_ROAMING").ValueLong(intNetwork) = 0
                    Next
                End If
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

                ' In the else path objSrcProvider is now the stored provider from er, so MDC and
                ' two-tone register that provider rather than the one passed in.
                With gobjLocalTier.MDC
                    .RegisterUpgradeSourceProvider(SourceKey, objSrcProvider)
                    .UpgradeDatabaseTo347(DestKey, objDestProvider)
                End With

                With gobjLocalTier.TwoToneSignalling
                    .RegisterUpgradeSource(SourceKey, objSrcProvider)
                    .UpgradeToDatabase347(DestKey, objDestProvider)
                End With
                blnReturn = True

            Case "TM9000.0347->TM9000.0337", "TP9000.0347->TP9000.0337"
                With objDestProvider.Items(DSDBM_ITEM_ALPHA_LABELS)
                    ' Both 2-tone detection label types are reset only when at least one DETECTION
                    ' label exists. DETECTION2 labels alone are left as they are.
                    If .FindMatchesLong("DSDBM_ALPHA_LABEL_TYPE", dsdbm_alphaLabel_Type_t.DSDBM_ALPHA_LABEL_TYPE_2_TONE_DETECTION, arrPtr) Then
                        .Fields("DSDBM_ALPHA_LABEL_TYPE").ReplaceLong(dsdbm_alphaLabel_Type_t.DSDBM_ALPHA_LABEL_TYPE_2_TONE_DETECTION2, 0)
                        .Fields("DSDBM_ALPHA_LABEL_TYPE").ReplaceLong(dsdbm_alphaLabel_Type_t.DSDBM_ALPHA_LABEL_TYPE_2_TONE_DETECTION, 0)
                    End If
                End With

                ' Keeps the 0347 provider in er so that the 336->324 and 337->347 steps later in
                ' the chain read from it.
                er = objSrcProvider
                gobjLocalTier.MDC.RegisterDowngradeSourceProvider(SourceKey, objSrcProvider)

                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.MDC.ForceDatabase347Compliance(DestKey, objDestProvider)
                gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(SourceKey, objSrcProvider)
                If blnLastBackwardsCompatibilityCall Then gobjLocalTier.TwoToneSignalling.ForceDatabase320Compatibility(DestKey, objDestProvider)
                blnReturn = True

            Case "TM9000.0347->TM9000.0349", "TP9000.0347->TP9000.0349"
                If (es IsNot Nothing) Then
                    es.CopyToItemOverwrite(objDestProvider.Items(DSDBM_ITEM_2_TONE))
                    es = Nothing
                End If
                blnReturn = True

            Case "TM9000.0349->TM9000.0347", "TP9000.0349->TP9000.0347"
                'Validate we are not trying to re-write an encrypted trunked network
                'and the anti cloning option is enabled

                If objSrcProvider.Items(DSDBM_ITEM_OPTIONS).FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", dsdbm_networkModulation_t.DSDBM_NETWORK_MODULATION_PSK, arrPtr) Then
                    ' Each PSK network index from OPTIONS is also used as the record number in
                    ' PROGRAMMED_UIDS, in both the current and source providers. With anti-cloning
                    ' enabled, a missing valid trunking key for that home system and WACN stops
                    ' the downgrade.
                    For Each intNetwork As Integer In arrPtr
                        'Use current values
                        Dim strHomesys As String = tier.CurrentProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS).Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(intNetwork)
                        Dim strHomeWacn As String = tier.CurrentProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS).Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(intNetwork)

                        If (objSrcProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS).Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(intNetwork) = 1) And _
                        Not tier.Messenger.IsValidTrunkingKeyConnected(strHomesys, strHomeWacn) Then
                            blnReturn = False
                            Dim strCheck As String
                            strCheck = TerminalSupportSoftwareResources.Properties.Resources.ToSaveProtectedTrunkingProfileToPreviousDatabaseVersionsYouNeedToHaveValidSystemKeyFiles
                            tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    Next
                End If
                ' es keeps the 0349 2-tone item for a later 347->349 step or 336->324 step.
                es = objSrcProvider.Items(DSDBM_ITEM_2_TONE)
                blnReturn = True

            Case "TM9000.0349->TM9000.0352", "TP9000.0349->TP9000.0352"
                If (et IsNot Nothing) Then
                    'Add programmed uid records back
                    et.CopyToItemOverwrite(objDestProvider.Items(DSDBM_ITEM_PROGRAMMED_UIDS))
                    et = Nothing
                End If
                blnReturn = True

            Case "TM9000.0352->TM9000.0349", "TP9000.0352->TP9000.0349"
                'Do nothing
                blnReturn = True

            Case "TM9000.0352->TM9000.0353", "TP9000.0352->TP9000.0353"
                gobjLocalTier.ChannelProfile.SetScanSuppression(objDestProvider)
                blnReturn = True
            Case "TM9000.0353->TM9000.0352", "TP9000.0353->TP9000.0352"
                'Do Nothing
                blnReturn = True

            Case "TM9000.0353->TM9000.0354", "TP9000.0353->TP9000.0354"
                blnReturn = True

            Case "TM9000.0354->TM9000.0353", "TP9000.0354->TP9000.0353"
                ' Only the NONE_CONV_CHANNEL startup value is mapped to NONE; all other values are
                ' copied unchanged.
                If objSrcProvider.Items(DSDBM_ITEM_STARTUP).Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = ddsg_changestate_t.DDSG_CHANGESTATE_NONE_CONV_CHANNEL Then
                    objDestProvider.Items(DSDBM_ITEM_STARTUP).Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = ddsg_changestate_t.DDSG_CHANGESTATE_NONE
                End If

                blnReturn = True

            Case "TM9000.0354->TM9000.0356", "TP9000.0354->TP9000.0356"
                gobjLocalTier.MDC.EnsureMDCStunReceiveAckSequencesValid(objDestProvider.Items(DSDBM_ITEM_RPTR_MONITOR))
                blnReturn = True

            Case "TM9000.0356->TM9000.0354", "TP9000.0356->TP9000.0354"
                ' With infrastructure failsoft on, every talkgroup fallback YES value is replaced
                ' with NO.
                If (objSrcProvider.Items(DSDBM_ITEM_APCO_GLOBAL_SETTINGS).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = dstcs_infraFailsoft_t.DSTCS_INFRA_FAILSOFT_ON) Then
                    objDestProvider.Items(DSDBM_ITEM_SCAN_AUDIBLE_INDICATOR).Fields("DSDBM_TALKGROUP_FALLBACK_ENABLE").ReplaceLong(dsdtones_enable_t.DSD_TONES_ENABLE_YES, dsdtones_enable_t.DSD_TONES_ENABLE_NO)
                End If
                gobjLocalTier.MDC.RemoveMDCStunReceiveAckSequences(objDestProvider.Items(DSDBM_ITEM_RPTR_MONITOR))
                blnReturn = True

            Case "TM9000.0356->TM9000.0357", "TP9000.0356->TP9000.0357"
                blnReturn = True

            Case "TM9000.0357->TM9000.0356", "TP9000.0357->TP9000.0356"
                blnReturn = True

            Case "TM9000.0357->TM9000.0358", "TP9000.0357->TP9000.0358"
                blnReturn = True

            Case "TM9000.0358->TM9000.0357", "TP9000.0358->TP9000.0357"
                blnReturn = True

            Case "TM9000.0358->TM9000.0398", "TP9000.0358->TP9000.0398"
                ' The welcome banner moves from the source head partition into the destination
                ' torso PROGRAMMING item. The 398->358 step copies it back the other way.
                objSrcHeadPartition.Items(DSDBM_ITEM_WELCOME_BANNER).CopyToItem(objDestTorsoPartition.Items(DSDBM_ITEM_PROGRAMMING))

                'Remove items
                RemovePublicAddressFromKeySettings(objDestProvider)
                RemovePublicAddressFromProgIO(objDestProvider)

                gobjLocalTier.MDC.EnsureMDCStunReceiveAckSequencesValid(objDestProvider.Items(DSDBM_ITEM_RPTR_MONITOR))
                With gobjLocalTier.MenuEdit
                    .UpdateMenuForDbV385To389(objDestProvider)
                    .RebuildMenu(objDestProvider)
                End With

                ' These values are kept in module-level state until a matching Load call later in
                ' the chain, and the last call clears them.
                StoreTrunkedPreambleLengths(objSrcProvider)
                StoreEnhancedLSMField(objSrcProvider)

                blnReturn = True

            Case "TM9000.0398->TM9000.0358", "TP9000.0398->TP9000.0358"

                ' OrElse skips the uninhibit search when an inhibit match is already found.
                If objDestProvider.Items(DSDBM_ITEM_MDC_LEGACY_TELEGRAMS).FindMatchesLong("DSDBM_MDC1200_INHIBIT_ENABLE", ddsadj_disable_t.DDSADJ_ENABLE, arrPtr) OrElse _
                    objDestProvider.Items(DSDBM_ITEM_MDC_LEGACY_TELEGRAMS).FindMatchesLong("DSDBM_MDC1200_UNINHIBIT_ENABLE", ddsadj_disable_t.DDSADJ_ENABLE, arrPtr) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.MDCInhibitUnInhibitNotSupported
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If

                'Put items back
                objSrcTorsoPartition.Items(DSDBM_ITEM_PROGRAMMING).CopyToItem(objDestHeadPartition.Items(DSDBM_ITEM_WELCOME_BANNER))

                With gobjLocalTier.MenuEdit
                    .UpdateMenuForDbV389To385(objDestProvider)
                    .RebuildMenu(objDestProvider)
                End With

                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.PaSpeakerToggleIsntASupportedFunctionKeyActionInThisDatabaseVersionChangeTheFunctionKeyAssignedThisA
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation, CStr(intItemNumber))
                    Return False
                End If


                ' These checks read the source head partition, and a NONE value here stops the
                ' downgrade.
                With objSrcHeadPartition.Items(DSDBM_ITEM_SWITCHES).Fields("DSDBM_CONV_QUICK_ACCESS_MENU")
                    If .ValueLong(1) = DSDBM_CONV_QUICK_ACCESS.DSDBM_CONV_QUICK_ACCESS_NONE Then
                        Dim strCheck As String
                        strCheck = TerminalSupportSoftwareResources.Properties.Resources.ChannelsMenuActionIsntSupportedOnTheScrollKeysInThisDatabaseVersionChangeTheScrollKeysActionToAnothe
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation, CStr(intItemNumber))
                        Return False
                    End If
                End With


                With objSrcHeadPartition.Items(DSDBM_ITEM_SWITCHES).Fields("DSDBM_CONV_LSK_ACCESS_MENU")
                    If .ValueLong(1) = DSDBM_CONV_LSK_ACCESS.DSDBM_CONV_LSK_DIA_SQUELCH Then
                        Dim strCheck As String
                        strCheck = TerminalSupportSoftwareResources.Properties.Resources.LockunlockKeypadIsntSupportedOnTheLeftSelectionKeyInThisDatabaseVersionChangeTheLeftSelectionKeyActi
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation, CStr(intItemNumber))
                        Return False
                    End If
                End With


                ' Loads the values stored by an earlier Store call in this chain.
                LoadTrunkedPreambleLengths(objDestProvider)

                LoadEnhancedLSMField(objDestProvider)

                blnReturn = True

            Case "TM9000.0398->TM9000.0399", "TP9000.0398->TP9000.0399"
                gobjLocalTier.GPS.SwitchMeaningOfLocationServices(objDestProvider)
                'Remove emergency types not supported in this database version
                gobjLocalTier.GPS.BackwardsCompatibilityValidateEmergencyCallout(objDestProvider)

                gobjLocalTier.KeySettings.SetKeypadLockOnRskBackardCompatability(objDestProvider)

                blnReturn = True

            Case "TM9000.0399->TM9000.0398", "TP9000.0399->TP9000.0398"
                ' Location services are switched only when the serial port check passes, and the
                ' check's result is returned as it is.
                blnReturn = gobjLocalTier.GPS.ValidateGpsSerialPort399To398(tier)
                If blnReturn Then
                    gobjLocalTier.GPS.SwitchMeaningOfLocationServices(objDestProvider)
                End If

            Case "TM9000.0399->TM9000.0400", "TP9000.0399->TP9000.0400"
                blnReturn = True

            Case "TM9000.0400->TM9000.0399", "TP9000.0400->TP9000.0399"
                blnReturn = True

            Case "TM9000.0400->TM9000.0401", "TP9000.0400->TP9000.0401"
                blnReturn = True

            Case "TM9000.0401->TM9000.0400", "TP9000.0401->TP9000.0400"
                blnReturn = True

            Case "TM9000.0401->TM9000.0403", "TP9000.0401->TP9000.0403"
                ' Task log entries are cleared in both directions between 401 and 403.
                gobjLocalTier.DatabaseLog.ClearTaskLogEntries(objDestProvider)
                blnReturn = True

            Case "TM9000.0403->TM9000.0401", "TP9000.0403->TP9000.0401"
                gobjLocalTier.DatabaseLog.ClearTaskLogEntries(objDestProvider)
                blnReturn = True
            Case "TM9000.0403->TM9000.0407", "TP9000.0403->TP9000.0407"
                Dim ctr As Integer
                Dim intPriInc As Integer

                ' The first OPTIONS record is skipped. Every later one adds one terminal repeater
                ' record and one channel record whose profile ID is DUPNET NetworkPointer at the
                ' same index. For example, 4 networks give 3 profiles, and 0 or 1 networks add
                ' nothing.
                For ctr = 2 To objSrcProvider.Items(DSDBM_ITEM_OPTIONS).RecordCount

                    'Add a Terminal repeater channel profile
                    objDestProvider.Items(DSDBM_ITEM_TERMINAL_REPEATER).AddRecord()
                    intItemNumber = objDestProvider.Items(DSDBM_ITEM_TERMINAL_REPEATER_CHANNELS).AddRecord
                    intPriInc = objSrcProvider.Items(DSDBM_ITEM_DUPNET).Fields("NetworkPointer").ValueLong(ctr)
                    objDestProvider.Items(DSDBM_ITEM_TERMINAL_REPEATER_CHANNELS).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(intItemNumber) = intPriInc

                Next
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)


                blnReturn = True

            Case "TM9000.0407->TM9000.0403", "TP9000.0407->TP9000.0403"

                ' Each limit check returns False on its own failure before the later checks run.
                blnReturn = gobjLocalTier.ChannelProfile.CheckControlChannelLimitsForDb403(tier, objSrcProvider)
                If Not blnReturn Then Return False

                blnReturn = gobjLocalTier.SiteLists.CheckSiteListLimitsForDb403(tier, objSrcProvider)
                If Not blnReturn Then Return False

                ' The Repeater menu entry only raises a warning, while the function key and
                ' digital I/O checks below stop the downgrade.
                If gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITEM_APCO_SYSTEMS_NETWORK, 1, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_TRUNKED_PROFILE_FUNC_KEY, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_ACTIVATE_REPEATER) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemovedFromTh
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                End If

                If gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_REPEATER_TOGGLE) Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TheFunctionKeyActionActivateRepeaterisNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeCo
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If

                With objDestProvider.Items(DSDBM_ITEM_CONFIG_IO)
                    If (.Fields("DigitalIOInputActivationAction").FindMatchesLong(dcdio_inputState_t.DCDIO_CONFIG_I_ACTIVATE_REPEATER, arrPtr) Or _
                        .Fields("DigitalIOInputDeactivationAction").FindMatchesLong(dcdio_inputState_t.DCDIO_CONFIG_I_ACTIVATE_REPEATER, arrPtr)) Then
                        Dim strCheck As String
                        strCheck = TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterIsNotSupportedAsAnDigitalIoInputActionForThisDatabaseVersionPleaseRemoveThisDigitalIo
                        tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End With
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                blnReturn = True

            Case "TM9000.0407->TM9000.0408", "TP9000.0407->TP9000.0408"
                blnReturn = True

            Case "TM9000.0408->TM9000.0407", "TP9000.0408->TP9000.0407"
                blnReturn = True

            Case "TM9000.0408->TM9000.0412", "TP9000.0408->TP9000.0412"
                LoadTrunkedPreambleLengths(objDestProvider)
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

                ' The anti-tamper append runs after the menu rebuild, and its failure stops the
                ' upgrade.
                If Not gobjLocalTier.TrunkedNetwork.AppendKeyTypeToAntiTamperField(objDestProvider, tier.Messenger) Then
                    Return False
                End If
                gobjLocalTier.NetworkAddressTranslation.CopyMDPToMDT(objSrcProvider, objDestProvider)

                blnReturn = True

            Case "TM9000.0412->TM9000.0408", "TP9000.0412->TP9000.0408"
                StoreTrunkedPreambleLengths(objSrcProvider)

                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)

                ' An LSK access value of 19 in the source head partition stops the downgrade with
                ' the terminal repeater message.
                If objSrcHeadPartition.Items(DSDBM_ITEM_SWITCHES).Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 19 Then
                    Dim strCheck As String
                    strCheck = TerminalSupportSoftwareResources.Properties.Resources.TerminalRepeaterIsNotSupportedOnLSKInThisDatabaseVersion
                    tier.Messenger.MsgBox(strCheck, MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' The result of RemoveKeyTypeFromAntiTamperField is not tested here.
                gobjLocalTier.TrunkedNetwork.RemoveKeyTypeFromAntiTamperField(objDestProvider, tier.Messenger)
                gobjLocalTier.NetworkAddressTranslation.CopyMDTToMDP(objSrcProvider, objDestProvider)

                blnReturn = True

            Case "TM9000.0412->TM9000.0413", "TP9000.0412->TP9000.0413"
                gobjLocalTier.Emergency.ConvertCyclingToPostEmergency(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0413->TM9000.0412", "TP9000.0413->TP9000.0412"
                gobjLocalTier.Emergency.ConvertPostEmergencyToCycling(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0413->TM9000.0414", "TP9000.0413->TP9000.0414"
                LoadEnhancedLSMField(objDestProvider)
                gobjLocalTier.KeySettings.CorrectFaultySelectorOptions413(objDestProvider)
                blnReturn = True

            Case "TM9000.0414->TM9000.0413", "TP9000.0414->TP9000.0413"
                ' The LSM field is stored before the check, and Exists guards sources that have no
                ' 3-way selector item.
                StoreEnhancedLSMField(objSrcProvider)
                'Scanning on the 3 way selector is not supported in lower versions
                If objSrcProvider.Items.Exists(DSDBM_ITEM_3WAY_SELECTOR) AndAlso objSrcProvider.Items(DSDBM_ITEM_3WAY_SELECTOR).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = dscon_3WaySelectorValue_t.DSCON_3WAYSLCT_P25_TRUNK Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ScanningNotSupportedOn3WaySelectorInThisDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                End If
                blnReturn = True

            Case "TM9000.0414->TM9000.0415", "TP9000.0414->TP9000.0415"
                blnReturn = True

            Case "TM9000.0415->TM9000.0414", "TP9000.0415->TP9000.0414"
                If objSrcProvider.Items(DSDBM_ITEM_SERIAL).Fields("DSDBM_DATA_FFSK_BAUD_RATE").ValueLong(1) = dscon_baudRate_t.DSCON_BAUDRATE_2400 Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Ffsk2400BaudNotSupportedInThisDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                End If

                blnReturn = True

            Case "TM9000.0415->TM9000.0416", "TP9000.0415->TP9000.0416"
                blnReturn = True

            Case "TM9000.0416->TM9000.0415", "TP9000.0416->TP9000.0415"
                blnReturn = True

            Case "TM9000.0416->TM9000.0418", "TP9000.0416->TP9000.0418"
                ' When both PTT priorities are equal, the destination gets 2 and 1. For example, 3
                ' and 3 become 2 and 1. The item needs at least two records.
                If objSrcProvider.Items(DSDBM_ITEM_PRIORITY_RT_TIMERS).Fields("PTTPriority").ValueLong(1) = objSrcProvider.Items(DSDBM_ITEM_PRIORITY_RT_TIMERS).Fields("PTTPriority").ValueLong(2) Then
                    'In order to preserve radio tuning, make the two priority values differ on write.
                    objDestProvider.Items(DSDBM_ITEM_PRIORITY_RT_TIMERS).Fields("PTTPriority").ValueLong(1) = 2
                    objDestProvider.Items(DSDBM_ITEM_PRIORITY_RT_TIMERS).Fields("PTTPriority").ValueLong(2) = 1
                End If
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                'Synchronise the global list pointers and generate the crossband labels
                'once the backwards compatibility chain is complete.
                gobjLocalTier.AlphaLabelUtil.SyncroniseGlobalListPointerCount(objDestProvider)
                ' The flag persists across steps until a last call generates the labels and resets
                ' it.
                _generateCrossbandControlChannelLabels = True

                blnReturn = True

            Case "TM9000.0418->TM9000.0416", "TP9000.0418->TP9000.0416"
                gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                If objSrcProvider.Items.Exists(DSDBM_ITEM_3WAY_SELECTOR) AndAlso objSrcProvider.Items(DSDBM_ITEM_3WAY_SELECTOR).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = dscon_3WaySelectorValue_t.DSCON_3WAYSLCT_NETWORK_REPEATER_LOCK Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.NetworkRepeaterModeLockNotSupportedByThisDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                End If
                blnReturn = True

            Case "TM9000.0418->TM9000.0419", "TP9000.0418->TP9000.0419"
                blnReturn = True

            Case "TM9000.0419->TM9000.0418", "TP9000.0419->TP9000.0418"
                blnReturn = True

            Case "TM9000.0419->TM9000.0420", "TP9000.0419->TP9000.0420"
                blnReturn = True

            Case "TM9000.0420->TM9000.0419", "TP9000.0420->TP9000.0419"
                blnReturn = True

            Case "TM9000.0420->TM9000.0421", "TP9000.0420->TP9000.0421"

                'Ensure a GPS port originally switched off is also switched off in 421.
                gobjLocalTier.SerialPortSettings.FixInvalidGpsPortAssignment(tier.Messenger, objSrcProvider, objDestProvider)

                gobjLocalTier.KeySettings.ClearEnabledOnPositionCheckboxes(objDestProvider)

                blnReturn = True

            Case "TM9000.0421->TM9000.0420", "TP9000.0421->TP9000.0420"

                ' The source zone count is checked against 30 here, unlike the 253 check, which
                ' reads the destination.
                If Not gobjLocalTier.Zones.CheckMaxZonesBackwardsCompatibility(objSrcProvider, tier.Messenger, 30) Then Return False

                gobjLocalTier.KeySettings.EnsureEnabledOnPositionCheckboxesValid(objDestProvider)

                blnReturn = True

            Case "TM9000.0421->TM9000.0422", "TP9000.0421->TP9000.0422"
                'Dynamic regrouping channels are not available on trunking networks, so remove
                'any which are present on upgrade.
                gobjLocalTier.TrunkedNetwork.FixDynamicRegroupingChannelsForTrunkingNetwork(tier.Messenger, objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0422->TM9000.0421", "TP9000.0422->TP9000.0421"
                blnReturn = True

            Case "TM9000.0422->TM9000.0423", "TP9000.0422->TP9000.0423"
                gobjLocalTier.Audio.EnableInternalOptionsAudioOnBackwardsCompatibility(objDestProvider)
                blnReturn = True

            Case "TM9000.0423->TM9000.0422", "TP9000.0423->TP9000.0422"
                'The Switch Radio menu item is not available in versions prior to 423.
                Dim strCheck As String = String.Empty

                ' Switch Radio only warns and rebuilds the menu, and the downgrade goes on.
                If gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, DSDBM_ITEM_APCO_SYSTEMS_NETWORK, 1, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_TRUNKED_PROFILE_FUNC_KEY, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_SWITCH_RADIO) Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SwitchRadioMenuItemNotSupported, MsgBoxStyle.Exclamation)
                    gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
                End If
                blnReturn = True

            Case "TM9000.0423->TM9000.0424", "TP9000.0423->TP9000.0424"
                'Copy DB423 16 way selector fields into DB424.
                Copy16WaySelectorFieldsOldToNew(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0424->TM9000.0423", "TP9000.0424->TP9000.0423"
                'Copy DB424 16 way selector fields into DB423.
                Copy16WaySelectorFieldsNewToOld(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0425->TM9000.0424", "TP9000.0425->TP9000.0424"
                blnReturn = True

            Case "TM9000.0424->TM9000.0425", "TP9000.0424->TP9000.0425"
                blnReturn = True

            Case "TM9000.0426->TM9000.0425", "TP9000.0426->TP9000.0425"
                blnReturn = True

            Case "TM9000.0425->TM9000.0426", "TP9000.0425->TP9000.0426"
                blnReturn = True

            Case "TM9000.0427->TM9000.0426", "TP9000.0427->TP9000.0426"
                blnReturn = True

            Case "TM9000.0426->TM9000.0427", "TP9000.0426->TP9000.0427"
                blnReturn = True

            Case "TM9000.0428->TM9000.0427", "TP9000.0428->TP9000.0427"
                'Field naming change.
                ReverseBirdieKillerFieldRenaming(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0427->TM9000.0428", "TP9000.0427->TP9000.0428"
                'Disable economy mode to guarantee compatibility with database types prior to 428.
                If objDestProvider.Items.Exists(DSDBM_ITEM_BOARD_CONFIG) Then
                    objDestProvider.Items(DSDBM_ITEM_BOARD_CONFIG).Fields("DSDBM_ECONOMY_MODE_ENABLED").ValueLong(1) = 0
                End If
                'Field naming change.
                AccommodateBirdieKillerFieldRenaming(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0429->TM9000.0428", "TP9000.0429->TP9000.0428"
                blnReturn = gobjLocalTier.SerialPortSettings.ValidateCcdiPpp(tier, objDestProvider)

            Case "TM9000.0428->TM9000.0429", "TP9000.0428->TP9000.0429"
                blnReturn = True

            Case "TM9000.0430->TM9000.0429", "TP9000.0430->TP9000.0429"
                'If neccessary, add tap config skey 4 entry.
                gobjLocalTier.PTT.BackwardsCompatabilityAddSrcTapConfig4(objDestProvider)

                blnReturn = True

            Case "TM9000.0429->TM9000.0430", "TP9000.0429->TP9000.0430"
                'Ensure there is no source tap config skey 4 entry.
                gobjLocalTier.PTT.BackwardsCompatabilityRemoveSrcTapConfig4(objDestProvider)

                blnReturn = True

            Case "TM9000.0431->TM9000.0430", "TP9000.0431->TP9000.0430"
                blnReturn = True

            Case "TM9000.0430->TM9000.0431", "TP9000.0430->TP9000.0431"
                blnReturn = True

            Case "TM9000.0432->TM9000.0431", "TP9000.0432->TP9000.0431"
                gobjLocalTier.Data.WarnAboutUnsupportedIcmpFields(tier.Messenger, objSrcProvider)

                If Not gobjLocalTier.KeySettings.ValidateConventionalOrP25FunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FK_PATCH_CALL_REQ_RELEASE) Then
                    Return False
                End If

                'Conventional members are not valid in a Talkgroup Scan Group.
                If (gobjLocalTier.ScanGroups.ConventionalMembersInTalkgroupScanGroups(tier.CurrentProvider) = True) Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TalkgroupScanGroupsCannotContainConventionalMembersInThisDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                End If

                blnReturn = True

            Case "TM9000.0431->TM9000.0432", "TP9000.0431->TP9000.0432"
                'Patch keys backwards compatibility.
                gobjLocalTier.PatchKeys.ReassessPatchKeySettings(tier)

                gobjLocalTier.SiteLists.RepairSiteListAssignment(objDestProvider)

                blnReturn = True

            Case "TM9000.0433->TM9000.0432", "TP9000.0433->TP9000.0432"
                blnReturn = True

            Case "TM9000.0432->TM9000.0433", "TP9000.0432->TP9000.0433"
                blnReturn = True

            Case "TM9000.0434->TM9000.0433", "TP9000.0434->TP9000.0433"
                blnReturn = True

            Case "TM9000.0433->TM9000.0434", "TP9000.0433->TP9000.0434"
                blnReturn = True

            Case "TM9000.0436->TM9000.0434", "TP9000.0436->TP9000.0434"
                'Trunked in zone scanning enabled in a more recent version may not be backwards
                'compatible with earlier versions.
                blnReturn = gobjLocalTier.ScanGroups.NotifyTrunkedInZoneScanning(objSrcProvider, tier.Messenger)

            Case "TM9000.0434->TM9000.0436", "TP9000.0434->TP9000.0436"
                gobjLocalTier.RepeaterNetwork.RepairMissingRecords(objDestProvider, tier.Messenger)
                blnReturn = True

            Case "TM9000.0438->TM9000.0436", "TP9000.0438->TP9000.0436"
                blnReturn = True

            Case "TM9000.0436->TM9000.0438", "TP9000.0436->TP9000.0438"
                gobjLocalTier.ChannelProfile.PopulateEmptyChannelProfileLabels(objDestProvider)
                blnReturn = True

            Case "TM9000.0439->TM9000.0438", "TP9000.0439->TP9000.0438"
                If gobjLocalTier.ScanGroups.VoteGroupsInScanGroups(tier.CurrentProvider, False) Then
                    'display the warning message and don't write
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.VoteGroupsInScanGroupsInThisDatabaseVersion, MsgBoxStyle.Exclamation)
                    Return False
                Else
                    blnReturn = True
                End If

            Case "TM9000.0438->TM9000.0439", "TP9000.0438->TP9000.0439"
                blnReturn = True

            Case "TM9000.0450->TM9000.0439", "TP9000.0450->TP9000.0439"
                ' The first field name is read from the source and the second is written in the
                ' destination; the 439->450 step swaps them.
                gobjLocalTier.BackwardsCompatibility.CopyIntegerField(objSrcProvider, objDestProvider, dsdbm_items_main.DSDBM_ITEM_MODE, "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN", "DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING")
                blnReturn = True

            Case "TM9000.0439->TM9000.0450", "TP9000.0439->TP9000.0450"
                gobjLocalTier.BackwardsCompatibility.CopyIntegerField(objSrcProvider, objDestProvider, dsdbm_items_main.DSDBM_ITEM_MODE, "DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING", "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN")
                blnReturn = True

            Case "TM9000.0451->TM9000.0450", "TP9000.0451->TP9000.0450"
                blnReturn = True

            Case "TM9000.0450->TM9000.0451", "TP9000.0450->TP9000.0451"
                blnReturn = True

            Case "TM9000.0452->TM9000.0451", "TP9000.0452->TP9000.0451"
                blnReturn = True

            Case "TM9000.0451->TM9000.0452", "TP9000.0451->TP9000.0452"
                blnReturn = True

            Case "TM9000.0453->TM9000.0452", "TP9000.0453->TP9000.0452"
                'The hunt RSSI threshold enumeration range has changed.
                If Not gobjLocalTier.TrunkedNetwork.CheckHuntThresholdRangeForDb452(objSrcProvider, tier.Messenger) Then
                    Return False
                Else
                    blnReturn = True
                End If

            Case "TM9000.0452->TM9000.0453", "TP9000.0452->TP9000.0453"
                blnReturn = True


            Case "TM9000.0454->TM9000.0453", "TP9000.0454->TP9000.0453"
                gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(objDestProvider)
                blnReturn = True

            ' TM9000 and TP9000 are split here because only TP9000 also replaces the stealth lone
            ' worker emergency type.
            Case "TM9000.0453->TM9000.0454"
                gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(objSrcProvider)
                blnReturn = True

            Case "TP9000.0453->TP9000.0454"
                gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(objSrcProvider)
                gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(objDestProvider)
                blnReturn = True

            Case "TM9000.0455->TM9000.0454", "TP9000.0455->TP9000.0454"
                blnReturn = True

            Case "TM9000.0454->TM9000.0455", "TP9000.0454->TP9000.0455"
                blnReturn = True

            Case "TM9000.0456->TM9000.0455", "TP9000.0456->TP9000.0455"
                blnReturn = True

            Case "TM9000.0455->TM9000.0456", "TP9000.0455->TP9000.0456"
                blnReturn = True

            Case "TM9000.0457->TM9000.0456", "TP9000.0457->TP9000.0456"
                'Keep ESN setting for ESN modem capable releases
                gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(objSrcProvider)
                blnReturn = True

            Case "TM9000.0456->TM9000.0457", "TP9000.0456->TP9000.0457"
                'Keep ESN setting for ESN modem capable releases
                gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(objDestProvider)
                blnReturn = True

            Case "TM9000.0458->TM9000.0457", "TP9000.0458->TP9000.0457"
                If Not gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(objSrcProvider, objDestProvider, dsdbm_items_main.DSDBM_ITEM_TIMERS, "TxDurationTimer", tier.Messenger) Then
                    Return False
                Else
                    blnReturn = True
                End If

            Case "TM9000.0457->TM9000.0458", "TP9000.0457->TP9000.0458"
                blnReturn = True

            Case "TM9000.0459->TM9000.0458", "TP9000.0459->TP9000.0458"
                blnReturn = True

            Case "TM9000.0458->TM9000.0459", "TP9000.0458->TP9000.0459"
                blnReturn = True

            Case "TM9000.0460->TM9000.0459", "TP9000.0460->TP9000.0459"
                blnReturn = True

            Case "TM9000.0459->TM9000.0460", "TP9000.0459->TP9000.0460"
                blnReturn = True

            Case "TM9000.0461->TM9000.0460", "TP9000.0461->TP9000.0460"
                blnReturn = True

            Case "TM9000.0460->TM9000.0461", "TP9000.0460->TP9000.0461"
                blnReturn = True

            Case "TM9000.0462->TM9000.0461", "TP9000.0462->TP9000.0461"
                blnReturn = True

            Case "TM9000.0461->TM9000.0462", "TP9000.0461->TP9000.0462"
                blnReturn = True

            Case "TM9000.0463->TM9000.0462", "TP9000.0463->TP9000.0462"
                blnReturn = True

            Case "TM9000.0462->TM9000.0463", "TP9000.0462->TP9000.0463"
                blnReturn = True

            Case "TM9000.0464->TM9000.0463", "TP9000.0464->TP9000.0463"
                'Network Repeater Dca Zone Location DropDown items
                gobjLocalTier.RepeaterNetwork.ConvertDCADropdownToCheckboxes(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0463->TM9000.0464", "TP9000.0463->TP9000.0464"
                'Network Repeater Dca Zone Location Checkbox items
                gobjLocalTier.RepeaterNetwork.ConvertDCACheckboxesToDropdown(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0465->TM9000.0464", "TP9000.0465->TP9000.0464"
                blnReturn = True

            Case "TM9000.0464->TM9000.0465", "TP9000.0464->TP9000.0465"
                blnReturn = True

            Case "TM9000.0466->TM9000.0465", "TP9000.0466->TP9000.0465"
                blnReturn = gobjLocalTier.Channels.ValidateShowChannelGroupNumberNotEnabled(tier)

            Case "TM9000.0465->TM9000.0466", "TP9000.0465->TP9000.0466"
                blnReturn = True

            Case "TM9000.0467->TM9000.0466", "TP9000.0467->TP9000.0466"
                'Gps connection timeout
                If Not gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(objSrcProvider, objDestProvider, dsdbm_items_main.DSDBM_ITEM_APCO_LOCATION_REQUEST, "GpsConnectionTimeout", tier.Messenger) Then
                    Return False
                Else
                    blnReturn = True
                End If


            Case "TM9000.0466->TM9000.0467", "TP9000.0466->TP9000.0467"
                blnReturn = True

            Case "TM9000.0468->TM9000.0467", "TP9000.0468->TP9000.0467"
                blnReturn = True

            Case "TM9000.0467->TM9000.0468", "TP9000.0467->TP9000.0468"
                blnReturn = True

            Case "TM9000.0471->TM9000.0468", "TP9000.0471->TP9000.0468"
                blnReturn = True

            Case "TM9000.0468->TM9000.0471", "TP9000.0468->TP9000.0471"
                blnReturn = True

            Case "TM9000.0472->TM9000.0471", "TP9000.0472->TP9000.0471"
                blnReturn = True

            Case "TM9000.0471->TM9000.0472", "TP9000.0471->TP9000.0472"
                blnReturn = True

            Case "TM9000.0473->TM9000.0472", "TP9000.0473->TP9000.0472"
                blnReturn = gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(objSrcProvider, tier.Messenger)

            Case "TM9000.0472->TM9000.0473", "TP9000.0472->TP9000.0473"
                blnReturn = True

            Case "TM9000.0474->TM9000.0473", "TP9000.0474->TP9000.0473"
                blnReturn = True

            Case "TM9000.0473->TM9000.0474", "TP9000.0473->TP9000.0474"
                blnReturn = True

            Case "TM9000.0475->TM9000.0474", "TP9000.0475->TP9000.0474"
                blnReturn = True

            Case "TM9000.0474->TM9000.0475", "TP9000.0474->TP9000.0475"
                blnReturn = True

            Case "TM9000.0476->TM9000.0475", "TP9000.0476->TP9000.0475"
                ' This overload takes only a field name, while the 483->482 step also passes the
                ' item.
                blnReturn = gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(objSrcProvider, objDestProvider, tier.Messenger, "DSDBM_CONV_QUICK_ACCESS_MENU")

            Case "TM9000.0475->TM9000.0476", "TP9000.0475->TP9000.0476"
                gobjLocalTier.GPS.BackwardsCompatibilitySetPayloadFieldValues(objDestProvider)
                blnReturn = True

            Case "TM9000.0477->TM9000.0476", "TP9000.0477->TP9000.0476"
                gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesToApco(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0476->TM9000.0477", "TP9000.0476->TP9000.0477"
                gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesFromApco(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0478->TM9000.0477", "TP9000.0478->TP9000.0477"

                If Not gobjLocalTier.GPS.BackwardsCompatibilityCheckForMultipleReportingFormats(objSrcProvider, tier.Messenger, gobjLocalTier.ChannelProfile) OrElse _
                        Not gobjLocalTier.GPS.BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(objSrcProvider, tier.Messenger, gobjLocalTier.ChannelProfile) Then
                    Return False
                End If
                gobjLocalTier.GPS.BackwardsCompatibilitySetGartenoSdmAvl(tier.CurrentProvider, objSrcProvider, objDestProvider, gobjLocalTier.ChannelProfile)

                ' The manual response menu state is read from the raw destination before the
                ' location reporting is downgraded.
                Dim blnMenuItemEnabled As Boolean = gobjLocalTier.MenuEdit.IsMenuItemEnabledInRaw(objDestProvider, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_MANRESP_REPORTING)
                gobjLocalTier.GPS.BackwardsCompatibilityDowngradeLocationReportingForManualResponse(objDestProvider, blnMenuItemEnabled)

                blnReturn = True

            Case "TM9000.0477->TM9000.0478", "TP9000.0477->TP9000.0478"
                Dim booManResponseEnabled As Boolean = gobjLocalTier.MenuEdit.IsMenuItemEnabledInRaw(objDestProvider, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_MANRESP_REPORTING)
                gobjLocalTier.GPS.BackwardsCompatibilityUpgradeLocationReportingForManualResponse(objDestProvider, booManResponseEnabled)
                gobjLocalTier.ChannelProfile.BackwardsCompatibilitySetGpsReportingFormat(objDestProvider)

                'An empty set of location settings can be saved in 478 upwards.
                objDestProvider.Items(DSDBM_ITEM_GPS_SETTINGS).EmptyItem(True)
                blnReturn = True

            Case "TM9000.0479->TM9000.0478", "TP9000.0479->TP9000.0478"

                gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateToApco(objSrcProvider, objDestProvider)
                gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsBackwards(objSrcProvider, objDestProvider)

                blnReturn = True

            Case "TM9000.0478->TM9000.0479", "TP9000.0478->TP9000.0479"
                gobjLocalTier.DTMF.BackwardsCompatibilityRepairMissingDtmfSequences(objSrcProvider, objDestProvider, tier.Messenger)
                gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateFromApco(objSrcProvider, objDestProvider)
                gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsForwards(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0480->TM9000.0479", "TP9000.0480->TP9000.0479"
                'Database values disallowed in 479 or earlier
                If Not gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger) Then
                    Return False
                Else
                    blnReturn = True
                End If

            Case "TM9000.0479->TM9000.0480", "TP9000.0479->TP9000.0480"
                blnReturn = True

            Case "TM9000.0481->TM9000.0480", "TP9000.0481->TP9000.0480"
                blnReturn = True

            Case "TM9000.0480->TM9000.0481", "TP9000.0480->TP9000.0481"
                blnReturn = True

            Case "TM9000.0482->TM9000.0481", "TP9000.0482->TP9000.0481"
                blnReturn = True

            Case "TM9000.0481->TM9000.0482", "TP9000.0481->TP9000.0482"
                blnReturn = True

            Case "TM9000.0483->TM9000.0482", "TP9000.0483->TP9000.0482"
                'Both have same binary but can be saved with different dropdown values.
                If Not gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(objDestProvider, tier.Messenger) OrElse _
                   Not gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(objSrcProvider, objDestProvider, tier.Messenger, DSDBM_ITEM_DISPLAY_OPTIONS, "DSDBM_GPS_DISPLAY_OPTION") Then
                    Return False
                Else
                    blnReturn = True
                End If

            Case "TM9000.0482->TM9000.0483", "TP9000.0482->TP9000.0483"
                blnReturn = True

            Case "TM9000.0484->TM9000.0483", "TP9000.0484->TP9000.0483"

                If Not gobjLocalTier.GPS.BackwardsCompatibilityCheckDistanceSpeedRecords(objSrcProvider, tier.Messenger) Then
                    Return False
                Else
                    blnReturn = True
                End If

            Case "TM9000.0483->TM9000.0484", "TP9000.0483->TP9000.0484"
                gobjLocalTier.ChannelProfile.BackwardsCompatibilityUpgradeSquelchDetectType(objDestProvider)
                blnReturn = True

            Case "TM9000.0485->TM9000.0484", "TP9000.0485->TP9000.0484"
                If Not gobjLocalTier.GPS.BackwardsCompatibilityCheckReportTriggerProfiles(objSrcProvider, tier.Messenger) Then
                    Return False
                End If
                gobjLocalTier.GPS.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(objDestProvider, objSrcProvider)
                gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsToApco(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0484->TM9000.0485", "TP9000.0484->TP9000.0485"
                gobjLocalTier.GPS.BackwardsCompatibilityUpgradeToReportTriggerProfiles(objSrcProvider, objDestProvider)
                gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsFromApco(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0486->TM9000.0485", "TP9000.0486->TP9000.0485"
                blnReturn = True

            Case "TM9000.0485->TM9000.0486", "TP9000.0485->TP9000.0486"
                blnReturn = True

            Case "TM9000.0487->TM9000.0486", "TP9000.0487->TP9000.0486"
                blnReturn = True

            Case "TM9000.0486->TM9000.0487", "TP9000.0486->TP9000.0487"
                blnReturn = True

            Case "TM9000.0488->TM9000.0487", "TP9000.0488->TP9000.0487"
                ' The list conversion can fail, and its failure stops the downgrade.
                If Not gobjLocalTier.ControlChannelLists.ConvertControlChannelListsToProfileLists(objSrcProvider, objDestProvider, tier.Messenger) Then
                    Return False
                End If
                blnReturn = True

            Case "TM9000.0487->TM9000.0488", "TP9000.0487->TP9000.0488"
                gobjLocalTier.ControlChannelLists.ConvertProfileListsToControlChannelLists(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0489->TM9000.0488", "TP9000.0489->TP9000.0488"
                gobjLocalTier.Encryption.LateEntryFastUnmuteBackwards(objSrcProvider, objDestProvider)
                blnReturn = True

            Case "TM9000.0488->TM9000.0489", "TP9000.0488->TP9000.0489"
                gobjLocalTier.Encryption.LateEntryFastUnmuteForwards(objSrcProvider, objDestProvider)
                blnReturn = True

            Case Else
                ' Any pair not listed above, including non-adjacent versions, reports both keys
                ' and returns False.
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityNotImplementedBetween_Tk0_And_Tk1_, _
                                      MsgBoxStyle.Exclamation, SourceKey, DestKey, System.Environment.NewLine)
                blnReturn = False
        End Select

        ' This block runs only on the last call in the chain, and only when the Select ends
        ' without an early Return False. Branches that Return False leave before it, so the final
        ' menu rebuild, string table regeneration and clearing of stored temporary data are
        ' skipped on those paths. Branches that set blnReturn to False, or Case Else, still reach
        ' it.
        If blnLastBackwardsCompatibilityCall Then
            'Need to rebuild the menus.
            gobjLocalTier.MenuEdit.RebuildMenu(objDestProvider)
            'This must be at the end of the Backwards Compatibility.
            Dim nFileVersion As Short = CShort(Mid$(DestKey, InStr(DestKey, ".") + 1))
            If nFileVersion >= 434 Then
                gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(objDestProvider)
            Else
                RegenStringTables(objDestProvider, {DSDBM_ITEM_CUSTOM_MENU_TITLES})
            End If

            If nFileVersion >= 391 Then
                gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(objDestProvider)
                gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(objDestProvider)
                gobjLocalTier.MenuEdit.CopyAllCustomMenuTitles(objDestProvider)
            Else
                RegenStringTables(objDestProvider, {DSDBM_ITEM_INFO_MESSAGES, DSDBM_ITEM_LSK_MENU_LABELS})
            End If

            If nFileVersion >= 257 Then
                ' Display indicators are regenerated only when the destination is 257 or later.
                RegenDisplayIndicators(objSrcProvider, objDestProvider)
            End If

            If _generateCrossbandControlChannelLabels Then
                gobjLocalTier.ControlChannelLists.GenerateCrossbandControlChannelLabels(objDestProvider)
                _generateCrossbandControlChannelLabels = False
            End If

            'Clear any local temp data again
            _trunkedPreambleLengths.Clear()
            _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER = Nothing
            eu = Nothing
            gobjLocalTier.EsnBackwardsCompatibility.ClearEsnInformation()
        End If

        Return blnReturn

    End Function

End Module
