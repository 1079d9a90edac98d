Imports Types
Imports XpaCore
Imports DorteTia.VB6Library
Imports MyResources = TerminalSupportSoftwareResources.Properties.Resources

Module modvalT8200FieldValidation

    ''' <summary>
    ''' Method to handle the T9000 specific validation.
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks>Each T9000 specific UIID should have a case, and any changes to Case functionality can
    ''' be tested using the debugger in T9000 mode even though this method is called in both rigs</remarks>
    Public Function ValidatingByUIID(ByVal uiid As String, ByRef value As Object, ByVal recordNr As Integer, ByVal tier As Types.Itier, ByVal delegateTier As Itier) As Boolean

        Dim blnSuppress, blnDestinationsExist As Boolean
        Dim lngNewValue As Integer
        Dim lngOldValue As Object = Nothing
        Dim lngANISetting, lngEmCalloutSetting, lngEmChannelNr, lngModScheme As Integer
        Dim lngSignallingType, lngDTMFNetworkSigSysID, lngNetworkSigSysID, lngCallTime, lngPacketSize As Integer
        Dim dtItemData As Types.IdbItem
        Dim strOldSequence, strMsg, strTemp1, strTemp2 As String
        Dim blnValidChange As Boolean

        strMsg = String.Empty
        strTemp1 = String.Empty
        strTemp2 = String.Empty
        ' blnValidChange starts True. A case that only performs side effects, or only sets a
        ' dependent field, therefore accepts the edit when it falls through to the final Return.
        ' CCDIPROGRESSMESSAGEENABLED, DSDBM_MPT_TDP, DSDBM_LISTEN_IN_ENABLED and
        ' DSDBM_NETWORK_NAME_FOR_SERVICE_KIT are examples. Any case that should be able to reject
        ' must assign False or return it.
        blnValidChange = True

        ' The UIID is upper-cased before matching. Every Case label must be an upper-case literal
        ' or wrapped in UCase, as CurrentChannelNr and CurrentSelcallNumber are; a mixed-case
        ' literal would never match. When the same label appears twice, only the first case is
        ' reached.
        Select Case UCase(uiid)
            Case "BAND_T9K"
                'If we are changing the Band then we need to check that there are no Channels
                blnValidChange = gobjLocalTier.ZoneChannels.OnChangeBand(tier, CInt(value), recordNr, blnSuppress)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.TrunkedChannelBlocks.OnChangeBand(tier, value, recordNr, blnSuppress)
                End If

                ' The TDMA band check applies only when item 81 exists. That item holds the
                ' DSDBM_TDMA_* channel fields read in the cases below.
                If tier.CurrentProvider.Items.Exists(81) Then
                    If blnValidChange Then
                        blnValidChange = gobjLocalTier.TDMA.OnChangeBand(tier, value, recordNr, blnSuppress)
                    End If
                End If

                If blnValidChange Then
                    ' The compliance check comes last, so it only sees band changes that the
                    ' channel, trunked and TDMA data already allow.
                    blnValidChange = gobjLocalTier.Compliance.ValidateK5BandChange(tier.CurrentProvider, tier.Messenger, value)
                End If

            Case "CHANNELID_T9K"
                ' The delegate validator runs first, and the selectors are updated only for a
                ' value it accepted.
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Selectors.OnChangeChannelId(tier, uiid, value, recordNr)
                End If
            Case "GROUPID_T9K"
                blnValidChange = gobjLocalTier.Selectors.OnChangeScanGroupId(tier, uiid, value, recordNr)

            Case UCase("CurrentChannelNr")
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange = True Then
                    ' Once the delegate accepts, the fixed-format selcall calls and then the DTMF
                    ' channel presets are re-filtered for the newly selected channel. The DTMF
                    ' step is skipped if the selcall step fails.
                    blnValidChange = gobjLocalTier.SelcallChannelPresets.UpdateFilteredFixedFormatCalls(tier, value, False)
                    If blnValidChange Then
                        blnValidChange = gobjLocalTier.DTMF.UpdateFilteredChannelPresets(tier, value)
                    End If
                Else
                    ' Returning here skips both filter updates when the delegate rejects the
                    ' channel.
                    Return False
                End If

            Case "DSDBM_TDMA_CHANNEL_PACKET_SIZE"
                ' Packet size and modulation scheme are validated as a pair. Each edit reads the
                ' other field's stored value on the same record of item 81.
                lngModScheme = tier.CurrentProvider.Items(81).Fields("DSDBM_TDMA_MOD_SCHEME").ValueLong(recordNr)
                Return gobjLocalTier.TDMA.ValidatePacketSize(tier, lngModScheme, value)

            Case "DSDBM_TDMA_MOD_SCHEME"
                lngPacketSize = tier.CurrentProvider.Items(81).Fields("DSDBM_TDMA_CHANNEL_PACKET_SIZE").ValueLong(recordNr)
                ' If the pair is invalid, the case ends with blnValidChange False.
                ' ValidateModulationScheme is reached only for a valid pair.
                blnValidChange = gobjLocalTier.TDMA.ValidatePacketSize(tier, value, lngPacketSize)
                If blnValidChange Then
                    Return gobjLocalTier.TDMA.ValidateModulationScheme(tier, value, recordNr)
                End If

            Case "DSDBM_TDMA_CHANNEL_BANDWIDTH"
                Return gobjLocalTier.TDMA.OnChangeChannelBandwidth(tier, value, recordNr)

            Case "DSDBM_TDMA_CHANNEL_RX_FREQ_UI", "DSDBM_TDMA_CHANNEL_TX_FREQ_UI"
                blnValidChange = gobjLocalTier.TDMA.ValidateFrequency(tier, uiid, recordNr, value)

                If blnValidChange And UCase(uiid) = "DSDBM_TDMA_CHANNEL_TX_FREQ_UI" Then
                    ' Only a TX frequency edit triggers the FCC check, which pairs the new
                    ' frequency with the power stored on the record. An RX edit ends with the
                    ' frequency result alone.
                    Dim TXPower As cpcmch_powerLevel_t = tier.CurrentProvider.Field("DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL").ValueLong(recordNr)

                    Return gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, value, TXPower, recordNr, True)

                End If

            Case "DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL"
                ' The stored TX frequency is text that is converted implicitly to Double, so it
                ' must hold a number. The TDMA pair passes True as the last argument, where the
                ' TXFREQ_T9K and TXPOWER_T9K pair passes False.
                Dim lngTXFrequency As Double = tier.CurrentProvider.Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(recordNr)
                Return gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, lngTXFrequency, CInt(value), recordNr, True)

            Case "TXFREQ_T9K"
                'we are changing the Transmit frequency, we need to check the Transmit power will keep the Tx/band TR FCC compliant
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                ' For a frequency edit the delegate validator runs before the FCC check. The power
                ' case below runs them in the opposite order.
                If blnValidChange Then
                    Dim lngTXPower As Integer = tier.CurrentProvider.Field("TXPOWER_T9K").ValueLong(recordNr)

                    Return gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, value, lngTXPower, recordNr, False)
                End If

            Case "TXPOWER_T9K"
                'we are changing the Transmit power, we need to check the Transmit frequency will keep the Tx/band TR FCC compliant
                Dim lngTXFrequency As Double = tier.CurrentProvider.Field("TXFREQ_T9K").ValueString(recordNr)

                ' The new power is checked for FCC compliance against the stored frequency before
                ' the delegate validator sees the value.
                blnValidChange = gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, lngTXFrequency, CInt(value), recordNr, False)
                If blnValidChange Then
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

            Case "CURRENTZONENR"
                gobjLocalTier.Selectors.OnPreChangeZone(tier, CInt(value))
                ' The flag has not changed since it was set True, so this block runs on every zone
                ' change. The current scan group is reset to 1 and its active members are
                ' refreshed before the channel filter for the new zone is built.
                If blnValidChange Then
                    tier.CurrentProvider.Field("CurrentScanGroup").ValueLong(1) = 1
                    gobjLocalTier.ScanGroups.UpdateActiveGroupMembers(tier, 1, -1)
                End If
                ' This assignment replaces the flag. Whether the zone change is accepted now
                ' depends only on UpdateFilteredChannels, and the zones are sorted only when that
                ' call succeeds.
                blnValidChange = gobjLocalTier.ZoneChannels.UpdateFilteredChannels(tier, CInt(value), True)

                If blnValidChange Then gobjLocalTier.ZoneChannels.SortZones(tier)
                ' The selector updates depend only on item 220 existing. They run whether or not
                ' the channel filter above succeeded.
                If tier.CurrentProvider.Items.Exists(220) Then
                    gobjLocalTier.Selectors.OnPostChangeZone(tier, CInt(value))
                    gobjLocalTier.ThreeWaySelector.OnChangeZone(tier)
                End If

                With tier.CurrentProvider
                    Dim lngZoneID As Integer = .Items(1119).Fields("ZoneID").ValueLong(CInt(value))
                    Dim lngZoneCount As Integer = .Items(7).CountMatchesLong("DSDBM_CIB_ZONE_ID", lngZoneID)
                    Dim channelCount As Integer = .Items(5).RecordCount
                    If channelCount <> lngZoneCount Then
                    End If
                    Dim lngZoneRecordCount As Integer = .Items(7).RecordCount
                    Dim lngZonesRecordCount As Integer = .Items(1123).RecordCount
                    If lngZoneRecordCount <> lngZonesRecordCount Then
                    End If
                End With

            Case "CHANNELLABEL"
                ' A value that is not a String is rejected before the label check. value must not
                ' be Nothing, since GetType is called on it.
                Return value.GetType() Is GetType(String) AndAlso gobjLocalTier.ZoneChannels.ValidateChannelOrGroupLabel(tier, CStr(value))

            Case "ZONELABEL"
                'value is a string
                Return value.GetType() Is GetType(String) AndAlso gobjLocalTier.ZoneChannels.ValidateZoneLabel(tier, CStr(value), recordNr)

            Case "ZONEID"
                ' IsNumeric is checked first, so non-numeric text is rejected instead of reaching
                ' CInt.
                Return IsNumeric(value) AndAlso gobjLocalTier.ZoneChannels.ChangeZoneID(tier, CInt(value), recordNr)

            Case "CURRENTSCANGROUP"
                Return gobjLocalTier.ScanGroups.UpdateActiveGroupMembers(tier, CInt(value), -1)


            Case "DSDBM_GROUP_CHANNEL_NR"
                ' ValidateGroupFirstChannel looks at the record, not at the new value. Member
                ' references are updated before the channel ID, and each step runs only if the one
                ' before succeeded.
                blnValidChange = gobjLocalTier.GlobalPresets.ValidateGroupFirstChannel(tier, recordNr)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(tier, value, recordNr)
                End If
                If blnValidChange Then
                    Return gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, CInt(value), recordNr)
                End If

            Case "DSDBM_MPT_ANN_FLEET_UI"
                Return gobjLocalTier.ANN.ValidateANNFleet(tier, value, "DSDBM_MPT_ANN_LEAD", "DSDBM_MPT_ANN_PREFIX_UI", "DSDBM_MPT_ANN_UNIT_ID", recordNr)
            Case "DSDBM_MPT_ANN_UNIT_ID"
                dtItemData = tier.CurrentProvider.Items(1217)
                ' The unit ID is checked against data item 1217 and the current MPT network ID,
                ' which comes from record 1 of item 1107. DSDBM_ANN_GRP_UIID uses the same
                ' validator with item 1221 and True as its last argument.
                lngNetworkSigSysID = tier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
                Return gobjLocalTier.ANN.ValidateANNUnitID(tier, tier.CurrentProvider.Items(1216), CInt(value), "DSDBM_MPT_ANN_PREFIX_UI", "DSDBM_MPT_ANN_FLEET_UI", dtItemData, lngNetworkSigSysID, recordNr, False)

            Case "DSDBM_ANN_PREFIX", "DSDBM_ANN_GRP_PREFIX", "DSDBM_MPT_ANN_PREFIX_UI"
                Return gobjLocalTier.ANN.ValidateANNPrefixValue(tier, value)
            Case "DSDBM_ANN_FLEET"
                Return gobjLocalTier.ANN.ValidateNokiaFleet(tier, tier.CurrentProvider.Items(1216), CInt(value), "DSDBM_ANN_LEAD", "DSDBM_ANN_PREFIX", "DSDBM_ANN_UIID", recordNr, recordNr, False)
            Case "DSDBM_ANN_GRP_FLEET"
                Return gobjLocalTier.ANN.ValidateANNFleet(tier, value, "DSDBM_ANN_GRP_LEAD", "DSDBM_ANN_GRP_PREFIX", "DSDBM_ANN_GRP_UIID", recordNr)
            Case "DSDBM_ANN_UIID"
                Return gobjLocalTier.ANN.ValidateNokiaUnitID(tier, tier.CurrentProvider.Items(1216), CInt(value), "DSDBM_ANN_PREFIX", "DSDBM_ANN_FLEET", recordNr)
            Case "DSDBM_ANN_GRP_UIID"
                dtItemData = tier.CurrentProvider.Items(1221)
                lngNetworkSigSysID = tier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
                Return gobjLocalTier.ANN.ValidateANNUnitID(tier, tier.CurrentProvider.Items(1216), CInt(value), "DSDBM_ANN_GRP_PREFIX", "DSDBM_ANN_GRP_FLEET", dtItemData, lngNetworkSigSysID, recordNr, True)

            Case "DSDBM_MPT_DIALLING_SCHEME"
                'If DSDBM_MPT_DIALLING_SCHEME is changed, we need to also reset the Fleet, Group and Possibly unit ID, as they will be invalid in most cases.
                'Also when the DSDBM_MPT_DIALLING_SCHEME is adjusted, the [DSDBM_FIVE_DIGIT99] cannot contain number that are greater.
                'Reset this to 0 when required
                blnValidChange = gobjLocalTier.MPTConventionalChannels.OnChangeDiallingScheme(tier, value, recordNr)
                ' The order is conventional channels, then fleet identity, then the five-digit
                ' lookup. A rejection stops the later steps.
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.FleetIdentity.ValidateDiallingScheme(tier, value, recordNr)
                End If
                If blnValidChange Then
                    Return gobjLocalTier.FiveDigitLookup.ValidateAllHighestFleetNumber(tier, value)

                End If

            Case "DSDBM_MPT_FLEET_INDIVIDUAL_NUM"
                Return gobjLocalTier.FleetIdentity.ValidateFleetIndNum(tier, value, recordNr)
            Case "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM"
                Dim lngDiallingScheme As dsdbm_diallingScheme_t = gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, recordNr)
                Return gobjLocalTier.FleetIdentity.ValidateFleetHighIndividualNum(tier, value, recordNr, lngDiallingScheme)

            Case "DSDBM_MPT_FLEET_GROUP_NUMBER"
                Return gobjLocalTier.FleetIdentity.ValidateFleetGroupNum(tier, value, recordNr)
            Case "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER"
                ' A zero first runs ValidateZeroDependency against DSDBM_MPT_FLEET_GROUP_NUMBER.
                ' Whether the edit is accepted is still decided by ValidateFleetHighGroupNum
                ' alone.
                If CInt(value) = 0 Then
                    blnValidChange = True
                    gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_FLEET_GROUP_NUMBER", False)
                End If

                Return gobjLocalTier.FleetIdentity.ValidateFleetHighGroupNum(tier, value, recordNr)
            Case "DSDBM_MPT_ANN_NUMBERING_MODEL"
                Return gobjLocalTier.FleetIdentity.ValidateANNNumberingModel(tier, CInt(value), recordNr)
            Case "DSDBM_MPT_ANN_PREFIX_START"
                Return gobjLocalTier.FleetIdentity.ValidatePrefixStart(tier, CInt(value), recordNr)
            Case "DSDBM_MPT_ANN_PREFIX_STOP"
                Return gobjLocalTier.FleetIdentity.ValidatePrefixStop(tier, CInt(value), recordNr)
            Case "DSDBM_MPT_ANN_FPP"
                Return gobjLocalTier.FleetIdentity.ValidateFPP(tier, CInt(value), recordNr)
            Case "DSDBM_MPT_ANN_MEP"
                Return gobjLocalTier.FleetIdentity.ValidateMEP(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_PRIME_DESPATCHER_NUMBER"
                Return gobjLocalTier.FleetParameters.ValidateDespatcherNum(tier, CInt(value))

            Case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"
                Return gobjLocalTier.FleetParameters.ValidatePrimEmergAddNum(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX"
                Return gobjLocalTier.FleetParameters.ValidatePrimeEmergPrefix(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"
                Return gobjLocalTier.FleetParameters.ValidatePrimeEmergAddIdent(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT"
                Return gobjLocalTier.FleetParameters.ValidateCallTimeLimit(tier, CInt(value))

            Case "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT"
                Return gobjLocalTier.FleetParameters.ValidateCallTimeLimit(tier, CInt(value))

            Case "DSDBM_MPT_RADIO_UNIT_ID_UI"
                Return gobjLocalTier.RadioUnitId.ValidateRadioUnitID(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"
                Return gobjLocalTier.RadioUnitId.ValidateIndCallMin(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"
                Return gobjLocalTier.RadioUnitId.ValidateIndCallMax(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_GROUP_CALL_MIN_UI"
                Return gobjLocalTier.RadioUnitId.ValidateGroupCallMin(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_GROUP_CALL_MAX_UI"
                Return gobjLocalTier.RadioUnitId.ValidateGroupCallMax(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_GROUP_NUMBER"
                Return gobjLocalTier.RadioUnitId.ValidateGroupNum(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_GROUP_PREFIX_UI"
                Return gobjLocalTier.RadioUnitId.ValidateGroupPrefix(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_GROUP_IDENT_UI"
                Return gobjLocalTier.RadioUnitId.ValidateGroupIdent(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_GROUP_SELECT"
                Return gobjLocalTier.RadioUnitId.ValidateGroupAttributes(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_USER_GROUP_SELECT"
                Return gobjLocalTier.RadioUnitId.ValidateUserGroupSelect(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE"
                Return gobjLocalTier.Acquisition.ValidateAcqAuthType(tier, CInt(value), uiid, recordNr)

            Case "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE"
                Return gobjLocalTier.Acquisition.ValidateAcqAuthCode(tier, CInt(value), uiid, recordNr)

            Case "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH"
                Return gobjLocalTier.Acquisition.ValidateNddFieldLength(tier, CInt(value), uiid, recordNr)

            Case "DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE"
                Return gobjLocalTier.Acquisition.ValidateNddValue(tier, CInt(value), uiid, recordNr)

            Case "DSDBM_MPT_HOME_ZONE"
                Return gobjLocalTier.Acquisition.ValidateHomeZone(tier, CInt(value), uiid)

            Case "DSDBM_MPT_TRK_START_CHANNEL_UI"
                Return gobjLocalTier.TrunkedChannelBlocks.ValidateChannelStart(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_TRK_RX_FREQ_UI", "DSDBM_MPT_TRK_TX_FREQ_UI"
                Return gobjLocalTier.TrunkedChannelBlocks.ValidateTrkFrequency(tier, uiid, value, recordNr)

            Case "DSDBM_MPT_TRK_RX_CHAN_SPACE_UI", "DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"
                Return gobjLocalTier.TrunkedChannelBlocks.ValidateSpacing(tier, uiid, value, recordNr)

            Case "DSDBM_MPT_TRK_STOP_CHANNEL_UI"
                Return gobjLocalTier.TrunkedChannelBlocks.ValidateChannelStop(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_COMPANDING"
                ' Companding and ANR exclude each other. Both cases call the same check with the
                ' edited field first and the other field second, so keep the argument order
                ' mirrored between the two.
                Return tier.Validator.Validator.ValidateMutualExclusiveFields(
                                                   "DSDBM_MPT_COMPANDING",
                                                   "DSDBM_MPT_ANR",
                                                   CInt(value),
                                                   recordNr,
                                                   False)

            Case "DSDBM_MPT_ANR"
                Return tier.Validator.Validator.ValidateMutualExclusiveFields(
                                                   "DSDBM_MPT_ANR",
                                                   "DSDBM_MPT_COMPANDING",
                                                   CInt(value),
                                                   recordNr,
                                                   False)

            Case UCase("CurrentSelcallNumber")
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    ' The new value is a record number in item 29. Its SignalSystemId selects
                    ' which preset calls are shown, and the home status labels then follow the new
                    ' selection.
                    Dim lngSignalSystemID As Integer = tier.CurrentProvider.Items(29).Fields("SignalSystemId").ValueLong(CInt(value))

                    blnValidChange = gobjLocalTier.SelcallNetworkPresets.UpdateFilteredPresetCalls(tier, lngSignalSystemID, -1)
                    If blnValidChange Then
                        Return gobjLocalTier.Statuses.UpdateFilteredHomeStatusLabels(tier, value)
                    End If
                Else
                    Return False
                End If

            Case "DSDBM_MPT_NETWORK_IDENTITY_CODE"
                Return gobjLocalTier.TrunkedNetwork.ValidateNIC(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_NETWORK_TYPE"
                Return gobjLocalTier.TrunkedNetwork.ValidateNetworkType(tier, CInt(value), "DSDBM_MPT_NETWORK_TYPE", recordNr)

            Case "DSDBM_MPT_LA"
                Return gobjLocalTier.TrunkedNetwork.ValidateFieldLength(tier, CInt(value), "DSDBM_MPT_LA", recordNr)

            Case "DSDBM_MPT_LZ"
                Return gobjLocalTier.TrunkedNetwork.ValidateFieldLength(tier, CInt(value), "DSDBM_MPT_LZ", recordNr)

            Case "DSDBM_MPT_LSIL"
                Return gobjLocalTier.TrunkedNetwork.ValidateFieldLength(tier, CInt(value), "DSDBM_MPT_LSIL", recordNr)

            Case "DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT"
                Return gobjLocalTier.TrunkedChannelBlocks.ValidateNonAppFrom(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_BACKGROUND_HUNT"

            Case "SELCALLPRESETCALLLABEL"
                Return gobjLocalTier.SelcallNetworkPresets.ValidatePresetLabel(tier, CStr(value), recordNr)

            Case "DSDBM_PRESET_CALL_LABEL"
                Return gobjLocalTier.SelcallChannelPresets.ValidatePresetLabel(tier, CStr(value), recordNr)
            Case "SELCALLPRESETCALLRPTBURST", "SELCALLPRESETCALLGAP1", "SELCALLPRESETCALLBURST1", "SELCALLPRESETCALLGAP2", "SELCALLPRESETCALLBURST2", _
                "SELCALLPRESETCALLGAP3", "SELCALLPRESETCALLBURST3", "SELCALLPRESETCALLGAP4", "SELCALLPRESETCALLSTATUS", _
                "SELCALLANIRPTBURST", "SELCALLANIGAP1", "SELCALLANIBURST1", "SELCALLANIGAP2", "SELCALLANIBURST2", _
                "SELCALLANIGAP3", "SELCALLANIBURST3", "SELCALLANIGAP4", "SELCALLANISTATUS", _
                "SELCALLAUTOACKRPTBURST", "SELCALLAUTOACKGAP1", "SELCALLAUTOACKBURST1", "SELCALLAUTOACKGAP2", "SELCALLAUTOACKBURST2", _
                "SELCALLAUTOACKGAP3", "SELCALLAUTOACKBURST3", "SELCALLAUTOACKGAP4", "SELCALLAUTOACKSTATUS", _
                "SELCALLEMERGENCYRPTBURST", "SELCALLEMERGENCYGAP1", "SELCALLEMERGENCYBURST1", "SELCALLEMERGENCYGAP2", "SELCALLEMERGENCYBURST2", _
                "SELCALLEMERGENCYGAP3", "SELCALLEMERGENCYBURST3", "SELCALLEMERGENCYGAP4", "SELCALLEMERGENCYSTATUS"
                ' The old value is read in the field's own vector type, Long or String. Any other
                ' type leaves lngOldValue as Nothing.
                Dim dbfLabel As Types.IdbField = tier.CurrentProvider.Field(uiid)

                Select Case dbfLabel.VectorType
                    Case VType.VTLong
                        lngOldValue = dbfLabel.ValueLong(recordNr)
                    Case VType.VTString
                        lngOldValue = dbfLabel.ValueString(recordNr)
                End Select

                dbfLabel = Nothing

                With gobjLocalTier.SelcallNetworkPresets
                    ' The old sequence is built from the bursts using the old value before
                    ' ValidateFreeFormatBurst runs. UpdateChannelSequence therefore receives the
                    ' sequence as it stood before this edit.
                    strOldSequence = .GetFreeFormatSequenceFromBursts(
                                                tier,
                                                recordNr,
                                                uiid,
                                                lngOldValue, False)

                    blnValidChange = .ValidateFreeFormatBurst(tier, uiid, value, recordNr, "")

                    If blnValidChange Then
                        ' Channel sequences are updated only for a burst value that passed
                        ' validation.
                        .UpdateChannelSequence(tier, uiid, recordNr, strOldSequence)
                    End If
                End With
            Case "FUNCTIONKEY1", "FUNCTIONKEY2", "FUNCTIONKEY3", "FUNCTIONKEY4",
                "FUNCTIONKEY5", "FUNCTIONKEY6", "FUNCTIONKEY7", "FUNCTIONKEY8",
                "FUNCTIONKEY9", "FUNCTIONKEY10", "FUNCTIONKEY11", "FUNCTIONKEY12"
                Return gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, delegateTier, uiid, CInt(value), recordNr)

            Case "BURSTSEQUENCE0_T9K", "BURSTSEQUENCE1_T9K",
              "BURSTSEQUENCE2_T9K", "BURSTSEQUENCE3_T9K"
                'fixed format burst sequences
                Return gobjLocalTier.SelcallChannelPresets.ValidateFixedFormBurst(tier, delegateTier, uiid, value, recordNr)

            Case "BURSTSEQUENCE4_T9K", "BURSTSEQUENCE5_T9K"
                'RAT/LIT seqeunces
                blnValidChange = gobjLocalTier.ZoneChannels.ValidateRatOrLit(tier, uiid, value, recordNr)
                If blnValidChange Then Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

            Case "NETWORKSIGNALLINGID", "SIGNALLINGTYPE"
                'ensure the copy of the Channels presets and Keypad button presets are shown to the user

                lngSignallingType = tier.CurrentProvider.Field("SignallingType").ValueLong(recordNr)

                'check if there are nodes linking to the parent record being changed and prompt the user to confirm
                blnValidChange = gobjLocalTier.Networks.ValidateChangeSigSys(tier, uiid, value, recordNr)
                ' ValidateChangeSigSys checks for linked records and may already have asked the
                ' user. If it refuses, the case stops before the reset prompt and before any
                ' change is made.
                If Not blnValidChange Then Return False

                'When the Signalling type is (dedicated or shared) and we are changing the Signalling ID we need to ensure the change is allowed
                If lngSignallingType = 1 OrElse lngSignallingType = 2 Then
                    ' lngSignallingType is the type stored on the record before this edit, so
                    ' whether the prompt can appear depends on the old type, not the new one. The
                    ' flag starts True. A NETWORKSIGNALLINGID edit always reaches the
                    ' confirmation, and so does a SIGNALLINGTYPE edit to 0 or to any value outside
                    ' 1 to 4.
                    blnDestinationsExist = True

                    If UCase(uiid) <> "NETWORKSIGNALLINGID" Then
                        With tier.CurrentProvider
                            Select Case CInt(value)
                                Case 0
                                    ' no need to check for anything.
                                Case 1
                                    ' For a new type of 1 to 4, the confirmation is shown only
                                    ' when the field tied to that type has records.
                                    blnDestinationsExist = .Field("SignalSystemId_t9k").RecordCount > 0
                                Case 2
                                    blnDestinationsExist = .Field("DTMFNetworkSigSystemID").RecordCount > 0
                                Case 3
                                    blnDestinationsExist = .Field("T99NetworkID_t9k").RecordCount > 0
                                Case 4
                                    blnDestinationsExist = .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").RecordCount > 0
                            End Select
                        End With
                    End If

                    If blnDestinationsExist Then
                        strTemp1 = tier.Messenger.GetFieldLabel(uiid)

                        strMsg = MyResources.ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsThosePerchannelPttSignallin
                        ' The alternative wording is used when item 80 has no records.
                        If tier.CurrentProvider.Items(80).RecordCount = 0 Then
                            strMsg = MyResources.ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsExceptAddressBookEntries
                        End If

                        ' Answering No rejects the edit before anything is reset. Yes carries on
                        ' to the change itself.
                        If tier.Messenger.MsgBox(strMsg,
                                              MsgBoxStyle.Information + MsgBoxStyle.YesNo,
                                              strTemp1) = MsgBoxResult.No Then Return False
                    End If
                End If

                'perform the change
                If uiid.ToUpper() = "NETWORKSIGNALLINGID" Then
                    ' ToUpper and UCase give the same result here, so this split matches the two
                    ' UIIDs of the case. A NETWORKSIGNALLINGID change is applied by
                    ' InitialiseChannelPresets instead of the delegate validator.
                    blnValidChange = gobjLocalTier.Networks.InitialiseChannelPresets(tier, value, recordNr)
                Else
                    blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

                ' The ANI decode data is updated only after the change itself succeeded. The
                ' signalling type and the signalling ID each have their own handler.
                If blnValidChange Then
                    If uiid.ToUpper() = "SIGNALLINGTYPE" Then
                        blnValidChange = gobjLocalTier.AniDecode.OnChangeSignallingType(tier, value, recordNr)
                    Else
                        blnValidChange = gobjLocalTier.AniDecode.OnChangeSignallingID(tier, value, recordNr)
                    End If
                End If

            Case "CHANNELNETWORKID_T9K"
                ' OkToChangeChannelNetwork gates the clearing and rebuilding of this channel's
                ' presets. A refusal rejects the change, otherwise the delegate decides.
                blnValidChange = gobjLocalTier.GlobalPresets.OkToChangeChannelNetwork(tier, recordNr)

                If blnValidChange Then
                    blnValidChange = gobjLocalTier.SelcallChannelPresets.ClearPresetsForChannel(tier, recordNr)
                    gobjLocalTier.Networks.UpdateSingleChannelPresets(tier, value, recordNr)
                    gobjLocalTier.DTMF.ClearSingleChannelPresets(tier, recordNr, 5)
                End If

                ' The talkgroup profile follows the new channel network only after the delegate
                ' accepts the value.
                If Not blnValidChange OrElse Not delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) Then Return False
                gobjLocalTier.Talkgroups.OnChangeChannelProfile(tier, uiid, value, recordNr)
                Return True

            Case "GROUPTONE", "REPEATTONE"
                'validate the change
                'when displaying an ICI in the enumerate format, we have to use the fieldvalue of the original to find the new text
                lngOldValue = tier.CurrentProvider.Field(uiid).ValueLong(recordNr)

                ' The old tone was read before any validation, so it reflects the record before
                ' this edit. After this block UpdateCurrentSequencesForToneSwap receives both the
                ' old and new tone, and it runs only when validation passed.
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    'perform the change
                    If StrComp(uiid, "GroupTone", vbBinaryCompare) = 0 Then
                        blnValidChange = gobjLocalTier.SelcallIdentity.OnChangeGroupTone(tier, value, recordNr)
                    End If
                    If StrComp(uiid, "RepeatTone", vbBinaryCompare) = 0 Then
                        blnValidChange = gobjLocalTier.SelcallIdentity.OnChangeRepeatTone(tier, value, recordNr)
                    End If
                    ' The ANI decode repeat-tone handler runs for both GROUPTONE and REPEATTONE
                    ' once the earlier steps passed.
                    If blnValidChange Then
                        blnValidChange = gobjLocalTier.AniDecode.OnChangeRepeatTone(tier, value, recordNr)
                    End If
                End If
                'ensure that numbers are stored using 2 digits
                If blnValidChange Then gobjLocalTier.SelcallNetworkPresets.UpdateCurrentSequencesForToneSwap(tier, uiid, lngOldValue, value)

            Case "TXFORMAT_T9K"

                ' The old format is captured before validation. DeleteBurstType and
                ' UpdateStatusBurstForTxFormatChange both receive the old and the new format.
                lngOldValue = tier.CurrentProvider.Field(uiid).ValueString(recordNr)
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    ' UpdateStatusBurstForTxFormatChange runs whenever the delegate accepted. The
                    ' later format checks and the sequence update run only if DeleteBurstType
                    ' succeeded.
                    blnValidChange = gobjLocalTier.SelcallChannelPresets.DeleteBurstType(tier, lngOldValue, value, recordNr)
                    gobjLocalTier.SelcallNetworkPresets.UpdateStatusBurstForTxFormatChange(tier, lngOldValue, value, recordNr)
                End If
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.SelcallChannelPresets.ValidateChangedTxFormat(tier, CStr(value), recordNr, False)
                End If

                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Statuses.ValidateChangedTxFormat(tier, CStr(value), recordNr, False)
                End If
                If blnValidChange Then
                    gobjLocalTier.GlobalPresets.UpdateSequencesUsingSigSys(tier, CStr(value), recordNr)
                End If

            Case "EMCALLOUTTYPE"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    Return gobjLocalTier.Networks.CanSetEmCalloutType(tier, value, recordNr)
                End If

            Case "AUTOACKTYPE"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    Return gobjLocalTier.Networks.CanSetAutoAckType(tier, value, recordNr)
                End If

            Case "SIGNALLINGONPTTPRESS_T9K", "SIGNALLINGONPTTRELEASE_T9K"
                blnValidChange = gobjLocalTier.Networks.CanSetPTTSignalling(tier, value, recordNr)

                If blnValidChange Then
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

            Case "GROUPLABEL"
                Return gobjLocalTier.ScanGroups.ValidateGroupLabel(tier, CStr(value), recordNr)

            Case "EMCYCLINGANI"
                Return gobjLocalTier.Networks.ValidateEmCyclingANI(tier, value, recordNr)

            Case "EMCHANNELTYPE"
                blnValidChange = gobjLocalTier.Networks.ValidateEmChannelType(tier, value, recordNr)
                If blnValidChange Then
                    ' The zone and channel are passed as 0, with the new channel type in the fifth
                    ' position. The zone and channel cases below pass their own values and Nothing
                    ' for the type.
                    blnValidChange = gobjLocalTier.Networks.CheckEmCalloutSetting(tier, uiid, 0, 0, CInt(value), recordNr)
                End If
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.CheckANISetting(tier, uiid, 0, 0, CInt(value), recordNr)
                    ' CyclingAniEnabled runs when the callout check passed, even if the ANI check
                    ' failed.
                    gobjLocalTier.Networks.CyclingAniEnabled(tier, recordNr, uiid, value)
                End If

            Case "DSDBM_53_ZONE_ID"
                'store the current channel to allow for delete of items
                gobjLocalTier.Networks.GetEmChannelInfo(tier, recordNr, lngEmCalloutSetting, lngANISetting, lngEmChannelNr)
                Dim lngNewZoneId As Integer = value
                ' The emergency callout setting, ANI setting and channel number were captured just
                ' above. If any following step fails, SetEmChannelInfo writes those captured
                ' values back.
                blnValidChange = gobjLocalTier.Networks.UpdateEmChannel(tier, value, recordNr)
                ' This is read after UpdateEmChannel, so it is the channel number that step left
                ' on the record.
                Dim lngCyclingAniChannelNumber As Integer = tier.CurrentProvider.Items(53).Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNr)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.OnChangeEmChannel(tier, value, VB6SpecialMethods.ByVal6(tier.CurrentProvider.Field("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNr)), recordNr)
                End If
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.CheckEmCalloutSetting(tier, uiid, lngNewZoneId, lngCyclingAniChannelNumber, Nothing, recordNr)
                End If
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.CheckANISetting(tier, uiid, lngNewZoneId, lngCyclingAniChannelNumber, Nothing, recordNr)
                End If
                If Not blnValidChange Then
                    gobjLocalTier.Networks.SetEmChannelInfo(tier, recordNr, lngEmCalloutSetting, lngANISetting, lngEmChannelNr)
                End If
                ' CyclingAniEnabled runs whether the change was accepted or restored.
                gobjLocalTier.Networks.CyclingAniEnabled(tier, recordNr, uiid, value)

            Case "DSDBM_53_CHANNEL_NUMBER"
                ' Both variables are reused here. lngCallTime holds the new channel number, and
                ' lngPacketSize holds the zone ID stored on this record before the change.
                lngCallTime = CInt(value)
                lngPacketSize = tier.CurrentProvider.Items(53).Fields("DSDBM_53_ZONE_ID").ValueLong(recordNr)
                'store the current channel to allow for delete of items
                gobjLocalTier.Networks.GetEmChannelInfo(tier, recordNr, lngEmCalloutSetting, lngANISetting, lngEmChannelNr)

                ' The snapshot captured above is restored by SetEmChannelInfo below if any step
                ' fails. UpdateChannelID must succeed before the emergency channel, callout and
                ' ANI checks run.
                blnValidChange = gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, CInt(value), recordNr)

                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.OnChangeEmChannel(tier, VB6SpecialMethods.ByVal6(tier.CurrentProvider.Field("DSDBM_53_ZONE_ID").ValueLong(recordNr)), CInt(value), recordNr)
                End If
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.CheckEmCalloutSetting(tier, uiid, lngPacketSize, lngCallTime, Nothing, recordNr)
                End If
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Networks.CheckANISetting(tier, uiid, lngPacketSize, lngCallTime, Nothing, recordNr)
                End If
                If Not blnValidChange Then
                    gobjLocalTier.Networks.SetEmChannelInfo(tier, recordNr, lngEmCalloutSetting, lngANISetting, lngEmChannelNr)
                End If

            Case UCase("CurrentDTMFNr")
                'need to identify the current DTMF network id for the current DTMF network
                With tier.CurrentProvider
                    ' lngOldValue first holds the selected DTMF record number, taken from record 1
                    ' of CurrentDTMFNr. It is then replaced by that record's
                    ' DTMFNetworkSigSystemID. The new value is turned into a system ID the same
                    ' way, so both sides are signalling system IDs from item 64.
                    lngOldValue = tier.CurrentProvider.Field("CurrentDTMFNr").ValueLong(1)
                    With .Items(64).Fields("DTMFNetworkSigSystemID")
                        lngOldValue = .ValueLong(CInt(lngOldValue))
                        lngDTMFNetworkSigSysID = .ValueLong(CInt(value))
                    End With
                End With
                ' The filtered DTMF sequences move from the old system ID to the new one before
                ' the delegate validator sees the new selection.
                If IsNumeric(lngOldValue) Then blnValidChange = gobjLocalTier.DTMF.UpdateFilteredDtmfSequences(tier, lngOldValue, lngDTMFNetworkSigSysID)
                If blnValidChange Then
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If


            Case "RXSIGNALLING_T9K", "TXSIGNALLING_T9K"
                Return gobjLocalTier.ZoneChannels.ValidateSibtSignalling(tier, uiid, value, recordNr)

            Case "DTMFANISEQUENCE8200", "DTMFEMERGENCYSEQUENCE", "DTMFPRESETSEQUENCE",
                 "DTMFNETWORKPRESETCALLSEQUENCE"
                ' The steps run in order: validation, then propagation to the global presets, then
                ' the update of the changed sequence. The result of that last step is the outcome.
                blnValidChange = gobjLocalTier.DTMF.ValidateDTMFSequence(tier, uiid, recordNr, value)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.GlobalPresets.UpdateDTMFSequence(tier, uiid, recordNr, value)
                End If
                ' Exit Function returns False here. The function's own return value is never
                ' assigned, so it keeps the Boolean default. The same holds for the Exit Function
                ' calls in DATAOPTIONSENABLED and SCANTYPE_T9K.
                If Not blnValidChange Then Exit Function
                blnValidChange = gobjLocalTier.DTMF.UpdateChangedSequence(tier, uiid, recordNr, value)

            Case "DSDBM_GPS_SERIAL_PORT_ENABLED", "DSDBM_DATA_MAP27_ENABLED", "DSDBM_DATA_RAP_ENABLED"
                Return gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, CInt(value), False)

            Case "DSDBM_DATA_CCDI_ENABLED"
                blnValidChange = gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, CInt(value), False)
                If blnValidChange Then
                    gobjLocalTier.Data.EnableCCDIFields(tier, CInt(value) = 1)
                End If
            Case "DATAOPTIONSENABLED"
                ' Turning data options off (0) also sets the THSD modem to disabled, first through
                ' the delegate validator and then locally. Any other value ends with the
                ' delegate's result.
                blnValidChange = gobjLocalTier.Data.ValidateFFSKModeEnabled(tier, value, True)
                If Not blnValidChange Then
                    Exit Function
                Else
                    blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If
                If blnValidChange Then
                    If CInt(value) = 0 Then
                        blnValidChange = delegateTier.Validator.ValidatingByUIID("DATATHSDMODEMENABLED", dsdbm_enable_t.DSDBM_DISABLED, recordNr)
                        If blnValidChange Then
                            Return gobjLocalTier.Data.ValidateTHSDModemEnabled(tier, dsdbm_enable_t.DSDBM_DISABLED, False)
                        End If
                    End If
                End If

            Case "CCDIPROGRESSMESSAGEENABLED"
                'if the progress messages are disabled, then disable the keyactions as well
                With tier.Messenger
                    ' Any value other than 1 clears both the per-channel and the key-action
                    ' progress message flags in record 1 of item 9. The edit itself is always
                    ' accepted.
                    If CInt(value) <> 1 Then
                        tier.CurrentProvider.Items(9).Fields("DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED").ValueLong(1) = 0
                        tier.CurrentProvider.Items(9).Fields("DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED").ValueLong(1) = 0
                    End If
                End With
            Case "DATATHSDMODEMENABLED"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.Data.ValidateTHSDModemEnabled(tier, CInt(value), True)
                End If


            Case "DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                Return gobjLocalTier.ZoneChannels.ValidateChannelSequence(tier, uiid, value, recordNr)

            Case "CONTROLSTATUSTYPE"
                Return gobjLocalTier.Statuses.ValidateChangedControlStatusType(tier, CInt(value), recordNr)

            Case "CONTROLSTATUSVALUE"
                ' IsNumeric guards the CInt calls below, so non-numeric input is rejected.
                blnValidChange = IsNumeric(value)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.Statuses.ValidateChangedControlStatusValue(tier, CInt(value), recordNr)

                    If blnValidChange Then
                        Return gobjLocalTier.GlobalPresets.ValidateControlStatus(tier, CInt(value))
                    End If
                End If

            Case "DSDBM_SELCALL_USE_STATUS_LABELS"
                If CInt(value) = 1 Then
                    Dim lngZoneNum, lngNetworkNum As Integer

                    ' Only one selcall signalling system may use status labels. If a home system
                    ' already does, the edit is refused with a message.
                    If gobjLocalTier.SelcallUtils.HomeSigSysExists(tier, lngNetworkNum, lngZoneNum) Then
                        strMsg = MyResources.OnlyOneSelcallSystemCanUseStatusLabelsAnotherSelcallSignallingSystemHasAlreadyBeenSetToUseLabels


                        tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)

                        Return False

                    Else
                        blnValidChange = True
                        gobjLocalTier.Statuses.CopyControlStatusesToFilteredGrid(tier)
                    End If
                Else
                    'confirm the deletion of all status labels for all selcall networks when change from 'All Statuses' selection to 'Labels used'
                    With tier.CurrentProvider
                        ' Turning labels off asks for confirmation only when item 1130 or item
                        ' 1131 has records. When both are empty, the labels are reset without a
                        ' prompt. DSDBM_SELCALL_SHOW_ALL_STATUSES is then set to 1 on this record
                        ' of item 29.
                        If .Items(1130).RecordCount <> 0 OrElse
                                .Items(1131).RecordCount <> 0 Then
                            If tier.Messenger.MsgBox(
                                            MyResources.DeselectingUseLabelsWillDeleteAnyExistingStatusLabelsDoYouWishToContinue,
                                            MsgBoxStyle.Information + MsgBoxStyle.YesNo,
                                            String.Empty) <> MsgBoxResult.Yes Then
                                Return False
                            End If
                        End If
                        gobjLocalTier.Statuses.ResetStatusLabels(tier)
                        .Items(29).Fields("DSDBM_SELCALL_SHOW_ALL_STATUSES").ValueLong(recordNr) = 1
                        Return True
                    End With
                End If

            Case "DSDBM_GLOBAL_PRESET_NAME"
                If value.GetType() Is GetType(String) Then
                    lngOldValue = tier.CurrentProvider.Field(uiid).ValueString(recordNr)

                    Return gobjLocalTier.GlobalPresets.ValidateNameLabel(tier, CStr(value), recordNr)
                Else
                    Return False
                End If

            Case "DSDBM_GLOBAL_PRESET_CHAN_GROUP"
                Return gobjLocalTier.GlobalPresets.ValidateChanGroup(tier, Convert.ToInt32(value), recordNr)

            Case "CURRENTNETWORKNR"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.PatchCalls.UpdateFilteredPatchCalls(tier, CInt(value))
                End If
                If blnValidChange Then
                    gobjLocalTier.AniDecode.OnChangeNetworkNavigator(tier, CInt(value))
                    Return True
                End If
            Case "DSDBM_GLOBAL_PRESET_REPEATER_BURST", "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST", "DSDBM_GLOBAL_PRESET_TX_CALL_BURST",
                 "DSDBM_GLOBAL_PRESET_STATUS_BURST", "DSDBM_GLOBAL_PRESET_LINE_CAPTURE", "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE",
                 "DSDBM_GLOBAL_PRESET_LINE_RELEASE", "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"
                Return gobjLocalTier.GlobalPresets.ValidateSequence(tier, uiid, value, recordNr)

            Case "DSDBM_PATCH_CALL_LABEL"
                ' Patch call labels must be unique within item 1001. A duplicate shows the
                ' message, and the case returns False through blnValidChange.
                blnValidChange = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(
                                                                tier.CurrentProvider.Items(1001),
                                                                "DSDBM_PATCH_CALL_LABEL",
                                                                value,
                                                                recordNr)

                If Not blnValidChange Then
                    strMsg = MyResources.PatchCallLabelsMustBeUniqueWithinTheListOfPatchCallsForTheCurrentNetworkPleaseEnterAUniqueLabel
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                End If

            Case "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED"
                Return gobjLocalTier.DTMF.ValidateCallDiallingEnabled(tier, value, recordNr)

            Case "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE"
                Return gobjLocalTier.PatchCalls.ValidateCallDiallingType(tier, CInt(value), recordNr)

            Case "DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED"
                Return gobjLocalTier.PatchCalls.ValidateCallDiallingEnabled(tier, value, recordNr)

            Case "DSDBM_SELCALL_CALL_DIALLING_ENABLED"
                Return gobjLocalTier.SelcallChannelPresets.ValidateCallDiallingEnabled(tier, value, recordNr)

            Case "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST", "DSDBM_SELCALL_DIALLING_REPEATER_BURST", "DSDBM_SELCALL_DIALLING_STATUS_BURST",
                 "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
                Return gobjLocalTier.SelcallChannelPresets.ValidateCallDiallingBurst(tier, uiid, recordNr, value)

            Case "GROUPTONE"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    Return gobjLocalTier.SelcallChannelPresets.ValidateChangedGroupTone(tier, value, recordNr)
                End If
            Case "REPEATTONE"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    Return gobjLocalTier.SelcallChannelPresets.ValidateChangedRepeatTone(tier, value, recordNr)
                End If

            Case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"
                Return gobjLocalTier.GlobalPresets.ValidateChannelType(tier, CInt(value), recordNr)

            Case "DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"
                Return gobjLocalTier.GlobalPresets.ValidateSignallingType(tier, CInt(value), recordNr)

            Case "DSDBM_GLOBAL_PRESET_ZONE"
                Return gobjLocalTier.GlobalPresets.ValidateZone(tier, CInt(value), recordNr)

            Case "DSDBM_EXTERNAL_ALERT_ON_TIME_MS", "DSDBM_EXTERNAL_ALERT_OFF_TIME_MS"
                Return gobjLocalTier.ExternalAlerts.ValidateCadenceTime(tier, uiid, recordNr, CInt(value))

            Case "DATAPOWERUPSTATE"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    Return gobjLocalTier.Startup.ValidateStartup(tier, uiid, CInt(value))
                End If

            Case "DIGITALIOACTION"
                Return gobjLocalTier.ProgIO.ValidateAction(tier, delegateTier, uiid, recordNr, value)

            Case "PTTINHIBITEDBYEXTERNALCONTROL1_T9K", "PTTINHIBITEDBYEXTERNALCONTROL2_T9K",
                    "PTTINHIBITEDBYEXTERNALCONTROL3_T9K"
                Return gobjLocalTier.ProgIO.ValidatePttInhibitExternal(tier, uiid, recordNr, CInt(value))

            Case "RXDECODESEQ1_T9K", "RXDECODESEQ2_T9K", "RMRBURST_T9K"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.SelcallIdentity.ValidateRmrBurst(tier, uiid, recordNr, value)
                End If
            Case "SELCALLINDAUTOACKONE", "SELCALLINDAUTOACKTWO", "PRIORITYAUTOACK_T9K"
                Return gobjLocalTier.ExternalAlerts.ValidateAutoAck(tier, uiid, recordNr, value)

            Case "DATACCDIPORT", "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT", "GPSSERIALPORT"

                Return gobjLocalTier.SerialPortSettings.IsValidPortChange(tier, uiid, CInt(value))

            Case "DATACMBAUDRATE", "DATATMBAUDRATE", "DATAHSDBAUDRATE", "GPSBAUDRATE"
                Return gobjLocalTier.SerialPortSettings.IsValidBaudRateChange(tier, uiid, CType(value, hwscom_baudRate_t))

            Case "SCANPRESETTXCHANNEL_T9K"

                ' The new value is not passed on. The check is made against the scan group stored
                ' in GroupID_t9k for this record.
                lngOldValue = tier.CurrentProvider.Field("GroupID_t9k").ValueLong(recordNr)
                Return gobjLocalTier.GlobalPresets.ValidatePresetChannel(tier, CInt(lngOldValue), Nothing, Nothing, 0)


            Case "SCANDEFAULTTXCHANNEL_T9K"
                ' The old value is read before the delegate validator so that ValidateScanDefault
                ' gets both the old and the new setting.
                lngOldValue = tier.CurrentProvider.Field(uiid).ValueLong(recordNr)
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    blnValidChange = gobjLocalTier.GlobalPresets.ValidateScanDefault(tier, CInt(lngOldValue), value, recordNr)
                End If
                ' With ScanType 2, a valid change is copied to the in-zone scan groups and the
                ' case returns True.
                If blnValidChange And tier.CurrentProvider.Items(16).Fields("ScanType").ValueLong(recordNr) = 2 Then
                    Return ValidateInZoneScanGroup(tier, uiid, value, recordNr)
                End If
            Case "DSDBM_CHANNEL_CHANNEL_NUMBER"
                Return gobjLocalTier.ZoneChannels.ChangeChannelNumber(tier, CInt(value), recordNr)

            Case "DSDBM_GROUP_GROUP_NUMBER_UI"
                Return gobjLocalTier.ScanGroups.ChangeGroupNumber(tier, CInt(value), recordNr)
            Case "HIDDENCHANNEL"
                Return gobjLocalTier.ZoneChannels.ValidateHiddenChannel(tier, value, recordNr)
            Case "CONTROLSTATUSTX"
                Return gobjLocalTier.Statuses.ValidateTxProcessing(tier, CType(value, pcapps_controlStatus_t), recordNr)
            Case "DSDBM_NETWORK_DISPLAY_CALLER_ID"
                ' Only enabling (1) is checked. Any other value is accepted.
                If CInt(value) = 1 Then
                    Return gobjLocalTier.SelcallUtils.RxContainsCallerID(tier, recordNr)
                End If
            Case "DSDBM_PATCH_CALL_ID", "DSDBM_SELCALL_CHANNEL_CALL_ID", "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID",
                 "DSDBM_SELCALL_ANI_ID", "DSDBM_SELCALL_AUTOACK_ID", "DSDBM_SELCALL_EMERGENCY_ID",
                 "DSDBM_DTMF_CHANNEL_PRESET_CALL_ID", "DSDBM_DTMF_NETWORK_CALL_ID", "DSDBM_DTMF_ANI_ID", "DSDBM_DTMF_EMERGENCY_ID"
                Return gobjLocalTier.PatchCalls.SwapIds(tier, uiid, recordNr, value)

            Case "GROUPTYPE_T9K"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    ' The outcome of this case is the delegate's result.
                    gobjLocalTier.ScanGroups.ValidateVoting(tier, CInt(value), recordNr)
                End If
            Case "EMCYCLINGTYPE"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.Networks.ValidateEmCyclingType(tier, uiid, CInt(value), recordNr)
                End If
            Case "EMCYCLINGNUMBER"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.Networks.ValidateNrOfCycles(tier, CInt(value), recordNr)
                End If
            Case "EMCYCLINGRXTIME"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.Networks.ValidateRxTime(tier, CInt(value), recordNr)
                End If
            Case "EMCYCLINGTXTIME"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.Networks.ValidateTxTime(tier, CInt(value), recordNr)
                End If
            Case "SCANTYPE_T9K"
                'determine if there are inzone scan groups that need to be deleted on this refresh

                'scan parameters are set at the network level, so the change affects all groups.


                lngNewValue = tier.CurrentProvider.Items(16).Fields("Scantype").ValueLong(recordNr)

                'change the selection on the data
                If lngNewValue = 2 Then
                    ' lngNewValue holds the ScanType already stored on this record, which is the
                    ' type before the edit. When that stored type is 2, the in-zone scan groups
                    ' must be deletable and the user must confirm. Either refusal ends the case
                    ' through Exit Function, which returns False.
                    blnValidChange = gobjLocalTier.ScanGroups.CanDeleteInZoneScanGroup(tier, False)

                    If blnValidChange = False Then Exit Function

                    strMsg = MyResources.ChangingTheScanTypeShallRemoveTheInzoneScanGroupsAcrossAllTheZonesAndResetThePriorityScanSettings_Tk0_

                    ' DefaultButton2 makes No the default button, so pressing Enter keeps the
                    ' current scan type.
                    blnValidChange = (tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Environment.NewLine) = MsgBoxResult.Yes)

                    If blnValidChange = False Then Exit Function
                End If

                ' ValidateScanType runs before the delegate validator, and the delegate is reached
                ' only if it passes.
                blnValidChange = gobjLocalTier.ScanGroups.ValidateScanType(tier, value, recordNr)
                If blnValidChange Then
                    blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

            Case "GPSENABLED"
                blnValidChange = gobjLocalTier.GPS.OnChangeGPSPositionReportingEnabled(tier, value, recordNr)

            Case "EMERGENCYENABLED"
                ' With AndAlso, the network check runs only after the delegate accepts. value must
                ' be non-negative, because Convert.ToUInt32 raises OverflowException for a
                ' negative number.
                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) AndAlso gobjLocalTier.Networks.ValidateEmergencyEnabled(tier, uiid, CInt(Convert.ToUInt32(value)), recordNr)

            Case "EMTXONHIGHPOWER"
                Return gobjLocalTier.Networks.ValidateEmTxPower(tier, recordNr, True, False, CInt(value))

            Case "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"
                'when changing the Channel Type for a MPT1327 Conventional Channel, we need to change any presets that use this Channel Type if the ctcssCode is disabled for
                'the new Channel Type.
                'If ctcssCode is disabled, the corresponding burst for the preset needs to be set to ctcss
                'If required, ctcss needs to be inserted in the sequence before any status
                Return gobjLocalTier.MPTConventionalChannels.OnChangeChannelType(tier, value, recordNr, False)

            Case "DSDBM_MPT_CONV_CHAN_ZONE_ID"
                Return gobjLocalTier.MPTConventionalChannels.OnChangeZoneID(tier, value, recordNr)

            Case "DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI"
                Return gobjLocalTier.MPTConventionalChannels.OnChangeAccessNumber(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_PRESET_CALL_STRING"
                Return gobjLocalTier.DialStrings.Validate(tier.Messenger, CStr(value), False, False)

            Case "DSDBM_MPT_PRESET_CALL_LABEL"
                Return gobjLocalTier.MPTPresetCalls.OnChangePresetLabel(tier, CStr(value), recordNr)

            Case "DSDBM_SCAN_GROUP_LABEL"
                Return gobjLocalTier.MPTGroups.OnChangeMPTScanLabel(tier, CStr(value), recordNr)

            Case "DSDBM_MPT_ECR_CALL_STRING", "DSDBM_MPT_PTT_PRESET_CALL_STRING"
                Return gobjLocalTier.DialStrings.Validate(tier.Messenger, CStr(value), True, False)

            Case "DSDBM_MPT_SOS_CALL_TIME_LIMIT", "DSDBM_MPT_SOS_TX_TIME", "DSDBM_MPT_SOS_RX_TIME"
                Return gobjLocalTier.FleetParameters.OnChangeSOSTime(tier, uiid, value, recordNr)

            Case "DSDBM_MPT_TT"
                Return gobjLocalTier.FleetParameters.OnChangeTT(tier, CInt(value), recordNr)
            Case "GPSPOLLRESPONSECHANNELTYPE"
                Return gobjLocalTier.Data.ValidateGPSPollResponseChannelType(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_STATUS_MSG"
                Return gobjLocalTier.MPTStatusMsg.OnChangeStatusMsg(tier, CStr(value), recordNr)

            Case "DSDBM_MPT_PRESET_SDM_LABEL"
                Return gobjLocalTier.DataParams.OnChangeStatusMsg(tier, CStr(value), recordNr)

            Case "DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX"
                Return gobjLocalTier.DataParams.ValidateSYND(tier, CStr(value), recordNr)

            Case "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX"
                Return gobjLocalTier.TrunkedNetwork.ValidateSYNCSequence(tier, CStr(value), recordNr)
            Case "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS"
                Return gobjLocalTier.MPTStatusMsg.OnChangeDispQueueReqStatus(tier, CInt(value), recordNr)

            Case "DSDBM_DIGIO_OP_MODE"
                Return gobjLocalTier.ProgIO.ValidDigitalMode(tier, delegateTier, CInt(value), recordNr)
            Case "IOPCTS", "IOPRTS"
                Return gobjLocalTier.ProgIO.ValidateCTSRTS(tier, delegateTier, value, uiid, recordNr)

            Case "DSDBM_PROG_SIGNALLING_LABEL"
                Return gobjLocalTier.SubAudSignalling.OnChangeSignalLabel(tier, CStr(value), recordNr)
            Case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"
                blnValidChange = gobjLocalTier.Startup.ValidateStartupType(tier, CInt(value), recordNr)
                If blnValidChange Then
                    Return gobjLocalTier.Startup.ValidateStartup(tier, uiid, CInt(value))
                End If
            Case "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR"
                gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, CInt(value), recordNr)
            Case "DSDBM_HOME_STATUS_LABEL", "DSDBM_HOME_PROGIO_STATUS_LABEL"
                Return gobjLocalTier.Statuses.ValidateStatusLabel(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_CONV_ANI_DECODE_LABEL"
                Return gobjLocalTier.AniDecode.OnChangeLabel(tier, CStr(value), recordNr)

            Case "DSDBM_CONV_ANI_DECODE_SEQUENCE_UI"
                Return gobjLocalTier.AniDecode.OnChangeSequence(tier, CStr(value), recordNr)

            Case "RXFORMAT_T9K"
                'RxDisplay
                'change the rxDisplay template on change of RxFormat in order to refresh the formats
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                If blnValidChange Then
                    Return gobjLocalTier.AniDecode.OnChangeRxFormat(tier, CStr(value), recordNr)
                End If
            Case "DSDBM_MPT_5D_HIGH_NUM_UI"
                Return gobjLocalTier.FiveDigitLookup.OnChangeHighestNumberInFleet(tier, CInt(value), recordNr, False, -1, -1, 0, 0)
            Case "DSDBM_MPT_5_DIGIT_LOOKUP_FLEET"
                Return gobjLocalTier.FiveDigitLookup.OnChangeFleetNumber(tier, CInt(value), recordNr)
            Case "DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE"
                Return gobjLocalTier.FiveDigitLookup.OnChangeFleetType(tier, CInt(value), recordNr)
            Case "DSDBM_AUDIO_TAP_MODE"
                Return gobjLocalTier.ProgIO.OnChangeAudioMode(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_TL_MINS"
                Return gobjLocalTier.MPTNetworks.ValidateTLMinutes(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_TL_SECS"
                Return gobjLocalTier.MPTNetworks.ValidateTLSeconds(tier, CInt(value), recordNr)
            Case "DSDBM_MPT_DIAGNOSTICS_PAI", "DSDBM_MPT_DIAGNOSTICS_ROCM", "DSDBM_MPT_DIAGNOSTICS_HTO",
                 "DSDBM_MPT_DIAGNOSTICS_CLO", "DSDBM_MPT_DIAGNOSTICS_CLF", "DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING",
                 "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_5", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_6", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7",
                 "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10",
                 "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13",
                 "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14", "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15"
                ' Only enabling a diagnostics bit asks for confirmation, and disabling is accepted
                ' without a prompt. For the PAI bit, the serial port check runs after the user
                ' answers Yes.
                If Convert.ToInt32(value) = 1 Then
                    strMsg = MyResources.ThisFeatureMayCauseTheRadioNotToFunctionDoYouWantToProceed
                    blnValidChange = (tier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes)
                End If

                If blnValidChange And uiid = "DSDBM_MPT_DIAGNOSTICS_PAI" Then
                    Return gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, CInt(value), False)
                End If

            Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                Return gobjLocalTier.SerialPortSettings.IsValidPortChange(tier, uiid, CInt(value))
            Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE"
                Return gobjLocalTier.SerialPortSettings.IsValidBaudRateChange(tier, uiid, CType(value, hwscom_baudRate_t))
            ' The edit is accepted whatever UpdateChannelID returns.
            ' DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR behaves the same way.
            Case "DSDBM_PRESET_CHANNEL_NR", "DSDBM_HOME_CHANNEL_NR"
                'as a fix for SP709, we are updating the channel ID based on channel number (with HSD this order was reversed)
                gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME"
                ' Each hold time and gap pair is checked against its partner, and the fourth
                ' argument names the other field of the pair. Keep these names in step with the
                ' partner cases for the MPT, patch and network pairs.
                Return gobjLocalTier.DTMF.ValidateIntertoneTxHoldTime(tier, CInt(value), recordNr, "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD")

            Case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD"
                Return gobjLocalTier.DTMF.ValidateIntertoneGapPeriod(tier, CInt(value), recordNr, "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME")

            Case "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME"
                Return gobjLocalTier.DTMF.ValidateIntertoneTxHoldTime(tier, CInt(value), recordNr, "DTMFPatchTonesIntertoneGapPeriod")

            Case "DTMFPATCHTONESINTERTONEGAPPERIOD"
                Return gobjLocalTier.DTMF.ValidateIntertoneGapPeriod(tier, CInt(value), recordNr, "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME")

            Case "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME"
                Return gobjLocalTier.DTMF.ValidateIntertoneTxHoldTime(tier, CInt(value), recordNr, "DTMFIntertoneGap")

            Case "DTMFINTERTONEGAP"
                Return gobjLocalTier.DTMF.ValidateIntertoneGapPeriod(tier, CInt(value), recordNr, "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME")

            Case "DSDBM_MPT_ALERT_SPEECH_CALLS", "DSDBM_MPT_ALERT_NPD_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS"
                Return gobjLocalTier.AudibleIndicators.OnChangeAlertCallType(tier, uiid, CInt(value), recordNr)
            Case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS", "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS",
                "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS",
                "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS",
                "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS",
                "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS",
                "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS"
                Return gobjLocalTier.AudibleIndicators.ValidateAlertCallSubtype(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_PROG_GROUP_ENABLED"
                'update group tables if changed
                blnValidChange = gobjLocalTier.ScanGroups.OnChangeGroupUserProgrammable(tier, CInt(value), recordNr)

            Case "DSDBM_CURRENT_MPT_NETWORK_ID"
                Return gobjLocalTier.MPT.OnChangeMPTNetwork(tier, CInt(value))

            Case "DSDBM_MPT_NETWORK_IDTRACKER"
                Return gobjLocalTier.MPT.OnChangeMPTNetworkID(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_L0_THRESHOLD"
                Return gobjLocalTier.MPTNetworks.ValidateL0(tier, CInt(value), recordNr)

            Case "DSDBM_MPT_L2_THRESHOLD"
                Return gobjLocalTier.MPTNetworks.ValidateL2(tier, CInt(value), recordNr)

            Case "DSDBM_SPECS_TORSO_NAME"
                Return gobjLocalTier.AlphaLabelUtil.ValidateRadioName(tier, CStr(value))

            Case "DSDBM_ELIPSOID_DEFINITION"
                Return gobjLocalTier.GPS.OnChangeEllipsoidDefinition(tier, CInt(value))

            Case "DSDBM_TRANSVERSE_MERCATOR"
                Return gobjLocalTier.GPS.OnChangeTransverseMercator(tier, CInt(value))

            Case "DATASDMOPTIONSENABLED"
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

            Case "DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING"
                Return gobjLocalTier.FiveDigitLookup.OnChangeAccessString(tier, CStr(value), recordNr)

            Case "DSDBM_MPT_AVL_STATUS_VALUE"
                ' Worked example: if GetMaxStatusMessageId returns 15, values 1 to 14 are
                ' accepted. Values 0 and 15 are accepted only when
                ' DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS is 1 for the current MPT
                ' network. A value below 0 or above 15 is rejected with the range message.
                Dim lngMaxID As Integer = gobjLocalTier.MPTStatusMsg.GetMaxStatusMessageId(tier.CurrentProvider)
                strTemp1 = tier.Messenger.GetFieldLabel("DSDBM_MPT_AVL_STATUS_VALUE")
                Dim lngStatusValue As Integer = CInt(value)

                If lngStatusValue = 0 Or lngStatusValue = lngMaxID Then

                    With tier.CurrentProvider
                        ' The current MPT network ID, kept in record 1 of item 1107, is used as
                        ' the record number in item 130.
                        lngNetworkSigSysID = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
                        blnValidChange = .Items(130).Fields("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS").ValueLong(lngNetworkSigSysID) = 1
                    End With

                    ' A refusal here does not return at once. Both 0 and the maximum lie inside
                    ' the range check below, so the case ends with blnValidChange False.
                    If Not blnValidChange Then
                        strTemp2 = tier.Messenger.GetFieldLabel("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS")
                        strMsg = MyResources.Tk0_CanHaveValues0Or_Tk1_OnlyIf_Tk2_IsChecked
                        tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strTemp1, lngMaxID.ToString, strTemp2)
                    End If
                End If

                If lngStatusValue < 0 Or lngStatusValue > lngMaxID Then
                    strMsg = MyResources.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strTemp1, "0", lngMaxID.ToString, String.Empty)
                    Return False
                End If

            Case "DSDBM_MPT_AVL_MESSAGE_TYPE"
                ' Message type 1 needs DSDBM_MPT_TDP set on the same record. The reverse
                ' dependency is kept when TDP is turned off.
                If CInt(value) = 1 Then
                    blnValidChange = tier.CurrentProvider.Items("125").Fields("DSDBM_MPT_TDP").ValueLong(recordNr) = 1
                    If Not blnValidChange Then
                        strTemp1 = tier.Messenger.GetFieldLabel("DSDBM_MPT_AVL_MESSAGE_TYPE")

                        strTemp2 = tier.Messenger.GetFieldLabel("DSDBM_MPT_TDP")

                        strMsg = MyResources.CannotSet_Tk0_Unless_Tk1_IsChecked
                        tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strTemp1, strTemp2)
                    End If
                End If

            Case "DSDBM_MPT_TDP"
                ' Turning TDP off clears the NPD poll and NPD-for-AVL flags and sets a message
                ' type of 1 back to 0. The record then never holds a combination that the
                ' DSDBM_MPT_AVL_MESSAGE_TYPE case would refuse.
                If CInt(value) = 0 Then
                    'turn off NPD and the status As they are dependant on TDP
                    With tier.CurrentProvider.Items(125)
                        .Fields("DSDBM_MPT_AVL_NPD_POLL").ValueLong(recordNr) = 0
                        .Fields("DSDBM_MPT_NPD_FOR_AVL_ONLY").ValueLong(recordNr) = 0
                        If .Fields("DSDBM_MPT_AVL_MESSAGE_TYPE").ValueLong(recordNr) = 1 Then
                            .Fields("DSDBM_MPT_AVL_MESSAGE_TYPE").ValueLong(recordNr) = 0
                        End If
                    End With
                End If

            Case "DSDBM_MDC1200_ANI_SEQUENCE_HEX"
                Return gobjLocalTier.MDC1200.ValidateMDC1200ANISequence(tier, recordNr, value)

            Case "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"
                Return gobjLocalTier.MDC1200.ValidateMDC1200EmergencySequence(tier, recordNr, value)

            Case "DSDBM_MDC1200_RADIO_ID_HEX"
                Return gobjLocalTier.MDC1200.OnChangeMDC1200RadioUnitId(tier, recordNr, value)
            Case "DSDBM_MPT_NETWORK_LABEL"
                Return gobjLocalTier.MPTNetworks.OnChangeNetworkLabel(tier, CStr(value), recordNr)
            Case "DSDBM_LISTEN_IN_ENABLED"
                ' Turning listen-in off also turns off the hookswitch listen-in mute. The edit is
                ' always accepted.
                If CInt(value) = 0 Then
                    tier.CurrentProvider.Field("DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED").ValueLong(recordNr) = 0
                End If
            Case "DSDBM_FCC_COMPLIANT"
                Return gobjLocalTier.Compliance.ValidateFccComplianceChange(tier.CurrentProvider, tier.Messenger, value)

            Case "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"
                Return gobjLocalTier.Compliance.ValidateGlobalStandardsChange(tier.CurrentProvider, tier.Messenger, value)

            Case "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP"
                'SR147464 Persistent state at power on needs to be cleared if enable code does
                If CInt(value) = 1 Then
                    ' Enabling active on startup clears the persistent flag in record 1. The edit
                    ' is always accepted.
                    tier.CurrentProvider.Field("DSDBM_EXTN_ALERT_IS_PERSISTENT").ValueLong(1) = 0
                End If

            Case "PRETXGROUPHOLDTIME_T9K", "POSTTXGROUPHOLDTIME_T9K", "RESUMESCANWHENPUTONHOOK_T9K",
                 "GROUPSLEEPTIME_T9K", "STOPSCANONPTT_T9K", "PERMANENTDELETEP2CHANNEL", "DSDBM_PRIORITY_1CHANNEL_ZONE_ID",
                 "DSDBM_PRIORITY_2CHANNEL_ZONE_ID", "PRIORITY1CHANNEL_T9K", "PRIORITY2CHANNEL_T9K",
                 "BUSYPRIORITYSAMPLETIME_T9K", "NONCAPTUREDCHANPRISAMPLETIME_T9K", "NUISANCEDELETEPRIORITY1CHANNELS",
                 "NUISANCEDELETEPRIORITY2CHANNELS", "SUBAUDSCANNONPRIORITY_T9K"
                'the change to the scan parameters has to be applied to all in-zone scan groups
                If tier.CurrentProvider.Items(16).Fields("ScanType").ValueLong(recordNr) = 2 Then
                    ' ValidateInZoneScanGroup always returns True. With any other ScanType the
                    ' case falls through and the edit is accepted. These UIIDs are never handed to
                    ' the delegate validator.
                    Return ValidateInZoneScanGroup(tier, uiid, value, recordNr)
                End If

            Case "SCANTXCHANNELSELECT_T9K", "SCANINCLCURRENTCHAN_T9K", "PRIORITYSCAN_T9K", "DUALPRIORITYSCAN_T9K",
                 "OFFHOOKSCAN_T9K", "CAPTUREDCHANPRISAMPLETIME_T9K", "SUBAUDSCANPRIORITY_T9K"
                ' These scan parameters go to the delegate validator. With ScanType 2, a valid
                ' change is copied to the in-zone scan groups.
                blnValidChange = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                If blnValidChange And tier.CurrentProvider.Items(16).Fields("ScanType").ValueLong(recordNr) = 2 Then
                    Return ValidateInZoneScanGroup(tier, uiid, value, recordNr)
                End If
            Case "DSDBM_LONEWORKER_STARTUP"
                Return gobjLocalTier.LoneWorker.ValidateLoneWorkerStartupType(tier, recordNr, gobjLocalTier.MenuEdit, gobjLocalTier.KeySettings)
            Case "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"
                dtItemData = tier.CurrentProvider.Items(21)

                ' The navigator text is the network ID tracker on its own, or followed by the
                ' name. For example, tracker 3 with the name North gives "3 - North", and an empty
                ' name gives "3". The edit itself is always accepted.
                If String.IsNullOrEmpty(value) Then
                    dtItemData.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(recordNr) = dtItemData.Fields("NetworkIDTracker").ValueLong(recordNr).ToString
                Else
                    dtItemData.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(recordNr) = dtItemData.Fields("NetworkIDTracker").ValueLong(recordNr) & " - " & CStr(value)

                End If
            Case "DSDBM_CURRENT_MDC_ANILIST_SET_ID"
                gobjLocalTier.MDCAniList.OnNavigateANILists(tier, CInt(value))
                Return True
            Case "DSDBM_MDC_ANI_LIST_VFIELD_LABEL"
                Return gobjLocalTier.MDCAniList.OnChangeANIListLabel(tier, CStr(value), recordNr)
            Case "DSDBM_NETWORK_ANILIST_LABEL"
                Return gobjLocalTier.MDCAniList.OnChangeChannelProfileANIList(tier, uiid, value, recordNr)
            Case "DSDBM_MDC_VIRTUAL_ANI_ID_HEX"
                Return gobjLocalTier.MDCAniList.OnChangeANIID(tier, value, recordNr)

            Case "DSDBM_MDC_VIRTUAL_ANIID_LABEL"
                Return gobjLocalTier.MDCAniList.OnChangeANIIDLabel(tier, CStr(value), recordNr)

            Case "DSDBM_NETWORK_MDC_DECODE_ENABLED"
                Return gobjLocalTier.MDCAniList.OnChangeMdcDecodeEnabled(tier, recordNr)

            Case "DSDBM_CURRENT_NAT_LIST_ID"
                Return gobjLocalTier.NetworkAddressTranslation.OnChangeNATList(tier, CInt(value))

            Case "DSDBM_NAT_LIST_SET_VFIELD_LABEL"
                Return gobjLocalTier.NetworkAddressTranslation.OnChangeNATListLabel(tier, CStr(value), recordNr)

            Case "DSDBM_NAT_WAN_PORT"
                Return gobjLocalTier.NetworkAddressTranslation.OnChangeWANPort(tier.CurrentProvider, CInt(value), recordNr)

            Case "GROUPVOTE"
                Return gobjLocalTier.ScanGroups.ValidateVoteGroupDisplayIndicator(tier, CInt(value))

            Case "DSDBM_TRUNKED_NETWORK_TYPE"
                Return gobjLocalTier.MPTStatusMsg.NetworkTypeChange(tier, value, recordNr)

            Case "DSDBM_16_WAY_POINTER_1"
                Return gobjLocalTier.Selectors.OnChangeSelectorChannelNumber(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_16_WAY_SELECTOR_TYPE"
                Return gobjLocalTier.Selectors.OnChangeSelectorType(tier, uiid, CType(value, pcapps_chanListTypeSelect_t), recordNr)

            Case "DSDBM_16WAY_SELECTOR_ASSIGNMENT"
                Return gobjLocalTier.Selectors.Validate16WayAssignment(tier, CInt(value))

            Case "DSDBM_16WAY_SELECTOR_OPERATION", "DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED"
                Return gobjLocalTier.Selectors.Validate16WayOperation(tier, CType(value, iohp_portableSelectorOperation_t))

            Case "DSDBM_3WAY_SELECTOR_ASSIGNMENT"
                Return gobjLocalTier.ThreeWaySelector.Validate3WayAssignment(tier, CType(value, iohp_portable3WayAssignment_t), uiid, recordNr)

            Case "DSDBM_3WAY_SELECTOR_OPERATION"
                Return gobjLocalTier.ThreeWaySelector.Validate3WayOperation(tier, CType(value, iohp_portableSelectorOperation_t))

            Case "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"
                Return gobjLocalTier.ThreeWaySelector.ValidateZoneAssignment(tier, uiid, recordNr, value)

            Case "DSDBM_3WAY_SWITCH_ENABLED_STATE_A", "DSDBM_3WAY_SWITCH_ENABLED_STATE_B", "DSDBM_3WAY_SWITCH_ENABLED_STATE_C"
                Return gobjLocalTier.ThreeWaySelector.ValidateScanningViaThreeWaySelectorPositionAssignments(tier, uiid, CType(value, dsdbm_enable_t))

            Case "DSDBM_KEYPAD_LOCK_RSK"
                Return gobjLocalTier.KeySettings.ValidateRightSelectionKeyKeypadLock(tier, CInt(value))

            Case "DSDBM_MPT_CHANNEL_DISPLAY", "DSDBM_MPT_SCANNING_ICON_DISPLAY"
                Return gobjLocalTier.UI.ValidatingChannelAndScanningDisplay(tier, CType(value, dsdbm_enable_t), uiid)

            Case "DSDBM_CLOCK_ENABLED"
                Return gobjLocalTier.Clock.ValidateEnableClock(tier.Messenger, CType(value, dsdbm_enable_t))

            ' Any nonzero value is accepted. A value of 0 requires the channel and group labels to
            ' be unique in each zone.
            Case "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"
                'adding a check for being unique to prevent any confusion - SR130370
                Return CInt(value) <> 0 OrElse gobjLocalTier.ChannelUtils.ValidateUniqueChannelAndGroupLabelsInEachZone(tier)

            Case "CONFIDENCETONESLEVEL"
                Return gobjLocalTier.Tones.ValidateSetToSameAsIndicatorLevel(tier.CurrentProvider, CType(value, uicmin_confidenceToneLevel_t), gobjLocalTier.MenuEdit, gobjLocalTier.KeySettings, tier.Messenger)

            Case "DSDBM_CALL_LIST_VFIELD_LABEL"
                Return gobjLocalTier.CallLists.OnChangeCallListLabel(tier, value.ToString(), recordNr)

            Case "DSDBM_NETWORK_CALLID_SET_ID"
                ' The status send options must accept the call list before the channel profile is
                ' switched to it.
                If Not gobjLocalTier.StatusSendOptions.ValidateCallList(tier, CInt(value), recordNr) Then Return False

                Return gobjLocalTier.CallLists.OnChangeChannelProfileCallList(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_CURRENT_CALLLIST_SET_RECORD"
                Return gobjLocalTier.CallLists.OnNavigateCallLists(tier, CInt(value))

            Case "DSDBM_VIRTUAL_CALL_ID"
                Return gobjLocalTier.CallLists.OnChangeCallID(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_VIRTUAL_CALLID_LABEL"
                Return gobjLocalTier.CallLists.OnChangeCallIDLabel(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_STATUS_LIST_VFIELD_LABEL"
                Return gobjLocalTier.StatusLists.OnChangeStatusListLabel(tier, CStr(value), recordNr)

            Case "DSDBM_CURRENT_STATUSLIST_SET_RECORD"
                Return gobjLocalTier.StatusLists.OnNavigateStatusLists(tier, uiid, value, recordNr)

            Case "DSDBM_VIRTUAL_STATUS_ID"
                Return gobjLocalTier.StatusLists.OnChangeStatusID(tier, CInt(value), recordNr)

            Case "DSDBM_VIRTUAL_STATUSID_LABEL"
                Return gobjLocalTier.StatusLists.OnChangeStatusIDLabel(tier, CStr(value), recordNr)

            Case "DSDBM_STATUSLIST_SET_SUBLIST_SIZE"
                Return gobjLocalTier.StatusLists.ValidateStatusListSubListSizeValid(tier, CInt(value), recordNr)

            Case "DSDBM_NETWORK_TALKGROUP_SET_ID"
                Return gobjLocalTier.Talkgroups.OnChangeNetworkTalkgroupSet(tier, CInt(value), recordNr)

            Case "DSDBM_TALKGROUP_SET_VFIELD_LABEL"
                Return gobjLocalTier.Talkgroups.OnChangeTalkgroupSetLabel(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_CURRENT_TALKGROUP_SET_RECORD"
                Return gobjLocalTier.Talkgroups.OnNavigateTalkgroupSet(tier, uiid, value, recordNr)

            Case "DSDBM_VIRTUAL_TALKGROUP_ID", "DSDBM_VIRTUAL_TALKGROUP_ID_HEX"
                Return gobjLocalTier.Talkgroups.OnChangeTalkgroupID(tier, uiid, value, recordNr, 1200)

            Case "DSDBM_VIRTUAL_TALKGROUP_LABEL"
                Return gobjLocalTier.Talkgroups.OnChangeTalkgroupLabel(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"
                Return gobjLocalTier.StatusSendOptions.ValidateStatusUpdateDestination(tier, CInt(value), recordNr)

            Case "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL"
                Return gobjLocalTier.AlphaLabelUtil.IsLabelUnique(tier, 45, uiid, CStr(value), recordNr)

            Case "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"
                Return gobjLocalTier.GPS.ValidateReportingInterval(tier.CurrentProvider, tier.Messenger, CInt(value), recordNr)

            Case "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"
                Return gobjLocalTier.GPS.ValidateReportSuppressionTime(tier.CurrentProvider, tier.Messenger, CInt(value), recordNr)

            Case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"
                Return tier.Validator.Validator.ValidatingByUiidHex(uiid, CStr(value), recordNr, "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS")

            Case Else
                ' Every UIID without its own case is handed to the delegate validator unchanged.
                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

        End Select

        ' This is reached by cases that only set blnValidChange or make no decision of their own.
        Return blnValidChange

    End Function

    ''' <summary>
    ''' This is a special validation used by multiple case statements.
    ''' </summary>
    Private Function ValidateInZoneScanGroup(ByVal objTier As Itier,
                                             ByVal strUIID As String,
                                             ByVal value As Integer,
                                             ByVal lngRecordNr As Integer) As Boolean

        ' Copies a changed scan parameter to every in-zone scan group through
        ' UpdateInZoneScanParameters. It also re-sends the dependent parameters read from this
        ' record of item 16. It always returns True. value is Integer, so the Object passed by
        ' ValidatingByUIID must be numeric.
        Dim lngLoop As Integer
        Dim strField As String = String.Empty
        Dim scanGroup As IdbItem = objTier.CurrentProvider.Items(16)

        ' strUIID is upper-cased here as well, so callers may pass it in any case.
        Select Case UCase(strUIID)
            Case "OFFHOOKSCAN_T9K"
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "OffHookScan", value)
                ' Resume-on-hook and stop-on-PTT are re-sent with the values stored on this record
                ' along with the off-hook setting.
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "ResumeScanWhenPutOnHook", scanGroup.Fields("ResumeScanWhenPutOnHook").ValueLong(lngRecordNr))
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "StopScanOnPTT", scanGroup.Fields("StopScanOnPTT").ValueLong(lngRecordNr))

            Case "SCANINCLCURRENTCHAN_T9K"
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "SCANINCLCURRENTCHAN", value)
                ' This applies only when the current channel is excluded (0). Priority scan 2 is
                ' handled first, and dual priority scan only when priority scan is not 2.
                If value = 0 And scanGroup.Fields("PriorityScan").ValueLong(lngRecordNr) = 2 Then
                    gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "PriorityScan", scanGroup.Fields("PriorityScan").ValueLong(lngRecordNr))
                    gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "NuisanceDeletePriorityChannels", scanGroup.Fields("NuisanceDeletePriorityChannels").ValueLong(lngRecordNr))

                ElseIf value = 0 And scanGroup.Fields("DualPriorityScan").ValueLong(lngRecordNr) = 2 Then
                    gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "DualPriorityScan", scanGroup.Fields("DualPriorityScan").ValueLong(lngRecordNr))
                    gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "NuisanceDeletePriority2Channels", scanGroup.Fields("NuisanceDeletePriority2Channels").ValueLong(lngRecordNr))
                End If

            Case "SCANTXCHANNELSELECT_T9K"

                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "SCANTXCHANNELSELECT", value)

                ' ScanDefaultTxChannel is re-sent only when TX channel select becomes 1 and the
                ' stored default is 1 or 2.
                If value = 1 And
                        (scanGroup.Fields("ScanDefaultTxChannel").ValueLong(lngRecordNr) = 1 Or scanGroup.Fields("ScanDefaultTxChannel").ValueLong(lngRecordNr) = 2) Then

                    gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "ScanDefaultTxChannel", scanGroup.Fields("ScanDefaultTxChannel").ValueLong(lngRecordNr))
                End If

            Case "SCANDEFAULTTXCHANNEL_T9K"
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "SCANDEFAULTTXCHANNEL", value)
                'if Tx Channel Select is set to priority 1 or priority 2
                'we need to change the transmit channel of the indexed global preset to the same channel as priority 1 or priority 2 channel
                'when the global presets grid is opened, we must update the zone ID and channel ID with the same zoneID and channelID fields as the priority 1/2
                'see  ItemDataNavigateRow - PreList method
                If value = 4 Or value = 5 Then
                    Dim dtItemData As IdbItem = objTier.CurrentProvider.Items(1016)
                    ' The loop covers every record of item 1016, starting from 1. With no records
                    ' nothing changes.
                    For lngLoop = 1 To dtItemData.RecordCount
                        If value = 4 Then
                            dtItemData.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(lngLoop) = dtItemData.Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(lngLoop)
                            dtItemData.Fields("ScanpresetTxChannelUI").ValueLong(lngLoop) = dtItemData.Fields("Priority1ChannelUI").ValueLong(lngLoop)
                        Else
                            dtItemData.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(lngLoop) = dtItemData.Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(lngLoop)
                            dtItemData.Fields("ScanpresetTxChannelUI").ValueLong(lngLoop) = dtItemData.Fields("Priority2ChannelUI").ValueLong(lngLoop)
                        End If
                    Next lngLoop
                    dtItemData = Nothing
                End If

            Case "PRETXGROUPHOLDTIME_T9K", "POSTTXGROUPHOLDTIME_T9K", "RESUMESCANWHENPUTONHOOK_T9K", _
                    "GROUPSLEEPTIME_T9K", "STOPSCANONPTT_T9K", "SUBAUDSCANNONPRIORITY_T9K", "PERMANENTDELETEP2CHANNEL", _
                    "BUSYPRIORITYSAMPLETIME_T9K", "NONCAPTUREDCHANPRISAMPLETIME_T9K", _
                    "NUISANCEDELETEPRIORITY1CHANNELS", "NUISANCEDELETEPRIORITY2CHANNELS", "SUBAUDSCANPRIORITY_T9K"

                ' The field name is taken from the field behind the UIID, so the stored field name
                ' need not match the UIID.
                strField = objTier.CurrentProvider.Field(strUIID).FieldName
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, strField, value)
            Case "PRIORITYSCAN_T9K"
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "PRIORITYSCAN", value)
                ' The nuisance delete setting for priority channels is re-sent with the new
                ' priority scan value.
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "NuisanceDeletePriorityChannels", scanGroup.Fields("NuisanceDeletePriorityChannels").ValueLong(lngRecordNr))

            Case "DUALPRIORITYSCAN_T9K"
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "DUALPRIORITYSCAN", value)
                ' The nuisance delete and permanent delete settings for priority 2 are re-sent
                ' with the new dual priority value.
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "NuisanceDeletePriority2Channels", scanGroup.Fields("NuisanceDeletePriority2Channels").ValueLong(lngRecordNr))
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "PermanentDeleteP2Channel", scanGroup.Fields("PermanentDeleteP2Channel").ValueLong(lngRecordNr))

            Case "CAPTUREDCHANPRISAMPLETIME_T9K"
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "CAPTUREDCHANPRISAMPLETIME", value)
                ' The busy priority sample time is re-sent together with the captured channel
                ' sample time.
                gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "BusyPrioritySampleTime", scanGroup.Fields("BusyPrioritySampleTime").ValueLong(lngRecordNr))

        End Select

        scanGroup = Nothing

        Return True

    End Function

End Module
