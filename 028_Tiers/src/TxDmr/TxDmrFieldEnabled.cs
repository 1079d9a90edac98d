/*
 * Decides whether a configuration field, identified by a UIID string, should be enabled for one
 * record. The decision combines the current provider's trunked network type with feature-specific
 * checks on the shared TierSupport.gobjLocalTier object. A single static method first screens out
 * record 0 and routes Wifi UIIDs elsewhere, then reads the network type once and switches on the
 * upper-cased UIID. Each case answers from the network type, reads a provider field through
 * IPartitionReader, asks a feature object on gobjLocalTier, or defers to delegateTier.Validator.
 * Any UIID not listed falls to the delegate. One case also resets scanning settings, so a call is
 * not always read-only.
 */
using System;
using Types;
using Garteno.DataSchema;
using XpaCore;

namespace Tiers.TxDmr{       
    /// <summary>
    /// Holds no state of its own. Every answer comes from the tier's CurrentProvider and from the
    /// feature objects reached through TierSupport.gobjLocalTier, so results change as their data
    /// changes.
    /// </summary>
    static class TxDmrFieldEnabled
    {
        /// <summary>
        /// Get enabled state for UIID
        /// </summary>
        /// <param name="tier">Conventional RT</param>
        /// <param name="delegateTier">delegate</param>
        /// <param name="uiid">UIID</param>
        /// <param name="recordNumber">record number</param>
        /// <returns></returns>
        #region IValidator member functions

        public static bool GetEnabledStateByUIID(Types.Itier tier, Types.Itier delegateTier, string uiid, int recordNumber = 1)
        {
            // Record 0 disables the field before any lookup, so no network type is read and no
            // delegate is asked. Callers that omit recordNumber get record 1.
            if (recordNumber == 0)
            {
                return false;
            }

            // Contains is ordinal and case-sensitive here, unlike the upper-cased switch below, so
            // only UIIDs carrying the marker in upper case reach the Wifi handler. This check runs
            // before the network lookup, so Wifi fields never depend on the network type.
            if (uiid.Contains("_WIFI_"))
            {
                return TierSupport.gobjLocalTier.Wifi.GetEnabledStateByUIID(tier, uiid, recordNumber);
            }


            // Read once for every non-Wifi UIID, including cases that never use it. The MPT, ETSI,
            // regroup and alias cases below all compare against this single value rather than
            // reading it again.
            dsdbm_dmrNetworkType_t networkType = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkType(tier.CurrentProvider);

            // Convert to upper case in order to be insensitive to the UIID case
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE":
                    // Both PAI serial port fields share one check, which is also told whether a
                    // DMR network exists for the provider. The original-case uiid is passed so the
                    // callee receives the exact field name.
                    return TierSupport.gobjLocalTier.SerialPortSettings.IsPaiSerialPortConfigurationAvailable(tier.CurrentProvider, uiid, TierSupport.gobjLocalTier.TrunkedNetworks.DmrNetworkExists(tier.CurrentProvider));
                case "DSDBM_MPT_NOISE_BLANKER":
                case "DSDBM_MPT_HOME_ZONE":
                    // These two fields need the delegate's approval and a matching network type. A
                    // false from the delegate ends the check; otherwise control jumps to IS_MPT.
                    // For example, delegate true with network Etsi still yields false.
                    if (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber) == false)
                        return false;
                    goto IS_MPT;
                case "DSDBM_DMR_NOISE_BLANKER":
                    return TierSupport.gobjLocalTier.TrunkedNetworks.GetNoiseBlankerEnabledState(tier.CurrentProvider);
                // Enabled only when the network type is Mpt1432 or Mpt1343. Any other value, Etsi
                // included, disables the whole group without consulting the delegate.
                case "DSDBM_MPT_PRE_EMPHASIS_ENABLED":
                case "DSDBM_MPT_ANR":
                case "DSDBM_MPT_COMPANDING":
                case "GRDNETWORKTYPE":
                case "ACQUISITIONAUTHORISATION":
                case "NDDPREFERENCEDATA":
                case "DSDBM_MPT_NETWORK_TYPE":
                case "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX":
                case "DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY":
                case "DSDBM_MPT_LA":
                case "DSDBM_MPT_LZ":
                case "DSDBM_MPT_LSIL":
                case "DSDBM_MPT_NPON":
                case "DSDBM_MPT_NPOFF":
                case "DSDBM_MPT_MULTIPLE_REGISTRATION":
                case "DSDBM_MPT_VALUE_OF_INFO_IN_RQR":
                case "DSDBM_MPT_TRK_RX_SIGNALLING_UI":
                case "DSDBM_MPT_TRK_TX_SIGNALLING_UI":
                case "DSDBM_MPT_TRK_BANDWIDTH":
                    IS_MPT:
                    if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1432 ||
                        networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1343)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                case "GRDDMRNETWORKID":
                case "GRDDMRACQAUTH":
                case "GRDDMRSITEPREF":
                case "DSDBM_DMR_DISPLAY_UNICODE_TEXT":
                case "DSDBM_DMR_COLOUR_CODE":
                case "DSDBM_MPT_DEREGISTER_ON_POWEROFF":
                case "DSDBM_DMR_EMERGENCY_CALL_OVERRIDE":
                    // This group is enabled for Etsi or Mpt1343 but not for Mpt1432, the reverse
                    // of the MPT group above on those two types. Both groups agree on Mpt1343.
                    if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Etsi ||
                        networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1343)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_OUTGOING_TEXT_FORMAT":
                    // Needs both an Etsi or Mpt1343 network and DSDBM_MPT_CAN_MAKE_SDM_CALLS equal
                    // to 1 for this record. The network test runs first, so the field is read only
                    // on those network types; a value such as 0 or 2 disables the field.
                    if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Etsi ||
                        networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1343)
                    {
                        if (((IPartitionReader)(tier.CurrentProvider)).Items[125].Fields["DSDBM_MPT_CAN_MAKE_SDM_CALLS"].get_ValueLong(recordNumber) == 1)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE":
                case "DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE":
                case "DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL":
                case "DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST":
                case "DSDBM_GPS_DURING_VOICE_CALL":
                case "DSDBM_GPS_FORMAT":
                case "DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL":
                    // These seven GPS fields share one answer from the Gps object, which is handed
                    // the whole tier rather than only its provider.
                    return TierSupport.gobjLocalTier.Gps.ShouldEnabledGPSSupplementaryDataFields(tier, recordNumber);
                case "DSDBM_MPT_BASIC_REGROUP":
                    // The test is negated: any network type other than Etsi enables this field.
                    // Mpt1432, Mpt1343 and any further enum value all give true.
                    if (networkType != dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Etsi)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_MPT_TRK_RX_CHAN_SPACE_UI":
                case "DSDBM_MPT_TRK_TX_CHAN_SPACE_UI":
                    // Both spacing fields pass -1 for the last two arguments of
                    // SpacingFieldEnableState, together with the record number. The delegate is
                    // not consulted.
                    return TierSupport.gobjLocalTier.TrunkedChannels.SpacingFieldEnableState(tier, recordNumber, -1, -1); 
                case "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR":
                case "DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT":
                    // The delegate gate comes first, then the network test at IS_NOKIA_TIMESHARED.
                    // A false from the delegate returns at once.
                    if (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber) == false)
                        return false;
                    goto IS_NOKIA_TIMESHARED;
                case "DSDBM_MPT_JOIN_BUSY_GROUP":
                case "DSDBM_MPT_IC_INTER_PREFIX_GROUP_CALL_IDENT":
                case "DSDBM_MPT_ABBREVIATED_DIALLING":
                case "DSDBM_MPT_ABBREVIATED_DIALLING_LIMIT":
                case "DSDBM_MPT_DTMF_DIALLING_ENABLED":
                case "DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY":
                case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME":
                case "DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD":
                case "DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD":
                case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD":
                    // The DTMF and dialling group uses the same two-step rule: the delegate must
                    // allow the field, and then the network must match.
                    if (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber) == false)
                        return false;
                    goto IS_NOKIA_TIMESHARED;
                // Reached only through the two gotos above, because it follows an unconditional
                // jump. It accepts Mpt1343 or Mpt1432, the same pair as IS_MPT, so a
                // delegate-approved field on an Etsi network is still disabled.
                IS_NOKIA_TIMESHARED:
                    if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1343)
                    {
                        return true;
                    }
                    else if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1432)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_EMERG_CYCLING_CANCEL_ON_PTT":
                    // Two per-record fields must both allow cancel-on-PTT. EmergencyEnabled must
                    // be exactly 1, so a value such as 2 disables the field, and EmCyclingType
                    // must be non-zero. The second field is read only when the first check passes.
                    if (((IPartitionReader)(tier.CurrentProvider)).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) != 1)
                    {
                        return false;
                    }
                    if (((IPartitionReader)(tier.CurrentProvider)).get_Field("EmCyclingType").get_ValueLong(recordNumber) == 0)
                    {
                        return false;
                    }
                    return true;

                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE":
                case "DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER":
                case "DSDBM_MATRIX_ELEMENT_RCGA":

                    // All twelve matrix assignment fields go to one Matrix check, which receives
                    // the UIID along with the record number. The delegate is never asked.
                    return TierSupport.gobjLocalTier.Matrix.ShouldAssignmentPopupFieldBeEnabled(tier.CurrentProvider, recordNumber, uiid);

                case "DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED":
                case "DSDBM_3WAY_TRUNKED_VALUE_A":
                case "DSDBM_3WAY_TRUNKED_VALUE_B":
                case "DSDBM_3WAY_TRUNKED_VALUE_C":
                    // The four 3-way trunked fields depend only on whether a value can be assigned
                    // to the position for this record.
                    return TierSupport.gobjLocalTier.TrunkedSelectors.CanAssignValueToPosition(tier.CurrentProvider, recordNumber);
                case "DSDBM_16_WAY_POSITION_TRUNKED":
                    // This position field is disabled unconditionally, whatever the network type,
                    // record or delegate.
                    return false;

                case "DSDBM_16_WAY_OPTION_TRUNKED":
                case "DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED":
                    // Enabled for every 16-way assignment type except IOHP_POR16_NOT_ASSIGNED. The
                    // filter field below is narrower and needs IOHP_POR16_FILTERS exactly.
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) != iohp_portable16WayAssignment_t.IOHP_POR16_NOT_ASSIGNED)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }

                case "DSDBM_16_WAY_OPTION_FILTER_TRUNKED":
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) == iohp_portable16WayAssignment_t.IOHP_POR16_FILTERS)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                    return TierSupport.gobjLocalTier.Startup.ShouldStartupChannelGroupBeEnabled(tier, recordNumber);

                case "DSDBM_3WAY_KEYTYPE":
                    // On a portable whose DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED value is 2, the
                    // key type is disabled. That field is always read at record 1, not at
                    // recordNumber. The && short-circuits, so non-portables skip the read and,
                    // like other values, defer to the delegate.
                    if (CommonGlobals.IsPortable(tier) && ((IPartitionReader)(tier.CurrentProvider)).Items[2009].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].get_ValueLong(1) == 2)
                    {
                        return false;
                    }
                    else
                    {
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }

                case "DSDBM_MPT_SCANNING_ICON_DISPLAY":
                case "DSDBM_TRUNKED_DEFAULT_SCANNING_STATE":
                    // Scanning is enableable if either the menu or a function key can turn it on.
                    // The OR short-circuits, so the key settings are read only when the menu check
                    // fails.
                    bool returnValue = (TierSupport.gobjLocalTier.Menu.IsScanningEnableableViaMenu(tier.CurrentProvider) || TierSupport.gobjLocalTier.KeySettings.IsScanningEnableableViaFunctionKey(tier.CurrentProvider));
                    // Side effect: when neither route exists, the provider's scanning settings are
                    // reset to defaults before false is returned. Merely asking for this enabled
                    // state can therefore change data, and every such query repeats the reset.
                    if (!returnValue)
                    {
                        TierSupport.gobjLocalTier.ScanGroups.SetScanningSettingsToDefault(tier.CurrentProvider);
                    }
                    return returnValue;

                case "DSDBM_MPT_IDLE_DISPLAY":
                case "PTTPRESSCALLSETUP1_T9K":
                case "PTTPRESSCALLSETUP2_T9K":
                    // Only portables are restricted: they lose these fields when the 16-way
                    // assignment is IOHP_POR16_DEVICE_CONTROL. Any other device returns true
                    // without reading the assignment.
                    if (CommonGlobals.IsPortable(tier))
                    {
                        iohp_portable16WayAssignment_t modeType = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);
                        return modeType != iohp_portable16WayAssignment_t.IOHP_POR16_DEVICE_CONTROL;
                    }
                    return true;
                   
                case "GROUPMEMBERSHIPWORKGROUPASSIGNMENTS":
                case "DSDBM_MPT_USER_GROUP_EDIT":
                case "DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE":
                case "DSDBM_MPT_USER_GROUP_OVERRIDE":
                case "DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED":
                case "DSDBM_DMR_HOME_GROUP_SUBSCRIBED":
                case "DSDBM_DMR_HOME_ZONE_NAME":
                case "DSDBM_DMR_HOME_WORKGROUP_NAME":
                case "DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED":
                    // This group follows UseWorkgroupUI directly. GROUPADDRESSTRUNKING further
                    // down uses its negation, so for a given provider exactly one side is enabled.
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider);
                case "DSDBM_DMR_STARTUP_ZONE_NAME":
                    // The startup zone needs the workgroup UI and the selectors not to be using
                    // zones. The startup workgroup case below mirrors this rule with
                    // UsingWorkgroups.
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider)
                        && !TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(tier.CurrentProvider); 
                case "DSDBM_DMR_STARTUP_WORKGROUP_NAME":
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider)
                        && !TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(tier.CurrentProvider);
                case "DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES":
                    return TierSupport.gobjLocalTier.RadioUnitId.GetSubscribeNewEntriesEnabledState(tier.CurrentProvider, recordNumber);
                case "GROUPADDRESSTRUNKING":
                    return !TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider);
                case "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME":
                    // Display time is enabled for any last-dialled setting other than NoDisplay,
                    // while the PTT field below needs WithPtt exactly. So WithPtt enables both
                    // fields, and other display values enable only the time.
                    return TierSupport.gobjLocalTier.MptDmrIdleDisplay.DisplayLastDialledCallSetting(tier.CurrentProvider) != dsdbm_displayLastDialledCall_t.DSDBM_DisplayLastDialledCall_NoDisplay;
                case "DSDBM_MPT_PTT_LAST_DIALLED_CALL":
                    return TierSupport.gobjLocalTier.MptDmrIdleDisplay.DisplayLastDialledCallSetting(tier.CurrentProvider) == dsdbm_displayLastDialledCall_t.DSDBM_DisplayLastDialledCall_WithPtt;
                case "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME":
                case "DSDBM_MPT_PTT_LAST_INCOMING_CALL":
                    // Both incoming-call fields read DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL for this
                    // record and need it to equal 1.
                    return ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL").get_ValueLong(recordNumber) == 1;
                case "DSDBM_MPT_MANDOWN_DIAL_STRING":
                    return TierSupport.gobjLocalTier.LoneWorker.IsLoneworkerDialStringEnabled(tier.CurrentProvider);
                case "DSDBM_MANDOWN_ERROR_RETRY_PERIOD":
                    return TierSupport.gobjLocalTier.LoneWorker.IsErrorRetryPeriodEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_MANDOWN_RETRY_ATTEMPTS":
                    return TierSupport.gobjLocalTier.LoneWorker.IsRetryAttemptsEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED":
                case "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25":
                    // The trunked and the conventional-or-P25 emergency type both follow whether
                    // the lone worker feature is on for this record.
                    return TierSupport.gobjLocalTier.LoneWorker.IsLoneWorkerOn(tier.CurrentProvider, recordNumber);
                // Custom soft keys Workgroup support
                case "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL":
                case "DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING":
                case "DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING":
                case "DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING":
                case "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING":
                case "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING":
                case "DSDBM_CUSTOM_ZONES_MENU_TITLE":
                case "DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE":
                case "DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE":
                case "DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE":
                case "DSDBM_CUSTOM_ZONES_MENU_LABEL":
                case "DSDBM_CUSTOM_SET_ZONE_MENU_LABEL":
                case "DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL":
                case "DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL":
                case "DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL":
                case "DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL":
                case "DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL":
                case "DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL":
                case "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL":
                case "DSDBM_CUSTOM_SCROLL_ZONE_LABEL":
                case "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL":
                case "DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL":
                case "DSDBM_MPT_USER_GROUP_SELECT":
                case "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP":
                case "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS":
                // Besides the custom labels, this group also covers the emergency workgroup name,
                // short dialling type, user group select and workgroup selection timeout. All of
                // them are tied to UseWorkgroupUI alone.
                case "DSDBM_EMERGENCY_WORKGROUP_NAME":
                case "DSDBM_COMMON_SHORT_DIALLING_TYPE":
                case "DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT":
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider);
                case "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP":
                    // Offered only with the workgroup UI and only while no emergency workgroup is
                    // set for the record. Setting one disables this field.
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider)
                        && !TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroupSet(tier.CurrentProvider, recordNumber);
                case "DSDBM_MDC_TONE_BLANKING_ENABLED_UI":
                    // Tone blanking follows the network's MDC decode field: enabled only when that
                    // value for this record is 1.
                    return ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_NETWORK_MDC_DECODE_ENABLED_UI").get_ValueLong(recordNumber) == 1;
                case "DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP":
                    // The same method name lives on two different objects. The membership field
                    // asks DmrWorkgroupSubscriptions, while the scan group name below asks
                    // RadioUnitId.
                    return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ShouldGroupSelectBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_DMR_GROUP_SCAN_GROUP_NAME":
                    return TierSupport.gobjLocalTier.RadioUnitId.ShouldGroupSelectBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING":
                    return TierSupport.gobjLocalTier.Bluetooth.ShouldConfirmBeforeConnectingBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES":
                    return TierSupport.gobjLocalTier.Bluetooth.HasDevices(tier.CurrentProvider);
                case "DSDBM_DMR_TX_VOICE_HEADERS":
                    return TierSupport.gobjLocalTier.TrunkedNetworks.GetTxVoiceHeadersEnabledState(tier.CurrentProvider, recordNumber);
                case "DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS":
                case "DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS":
                case "DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS":
                case "DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS":
                    // The impolite TX fields use the same Etsi or Mpt1343 rule as the DMR group
                    // above.
                    if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Etsi || networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1343)
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_DMR_JOIN_LOCATION_BASED_CALLS":
                    // A GPS serial port or GPS simulation must be enabled first; only then is the
                    // Etsi or Mpt1343 test applied. Either Mpt1432 or no GPS disables the field.
                    if (TierSupport.gobjLocalTier.Gps.GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider))
                    {
                        if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Etsi || networkType == dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1343)
                        { 
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                    else
                    {
                        return false;
                    }

                case "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS":
                    return TierSupport.gobjLocalTier.Emergency.IsMptDmrEmergencyEnabled(tier.CurrentProvider, recordNumber);
                // Emergency
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX":
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                    // The checks run in order, and each can only disable. Sending to the current
                    // workgroup wins first, then a set emergency workgroup; only if neither
                    // applies does the delegate decide.
                    if (TierSupport.gobjLocalTier.Emergency.EmergencySendToCurrentWorkgroup(tier.CurrentProvider, recordNumber))
                    {
                        return false;
                    }
                    else
                    {
                        if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroupSet(tier.CurrentProvider, recordNumber))
                        {
                            return false;
                        }
                        else
                        {
                            return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                        }
                    }

                case "RXSIGNALLING_T9K":
                case "TXSIGNALLING_T9K":
                case "CHANNELBANDWIDTH_T9K":
                case "DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED":
                    // Disabled when the channel record is on a DMR conventional network, as judged
                    // by ConventionalChannels with the shared Networks object. Otherwise the
                    // delegate decides.
                    if (TierSupport.gobjLocalTier.ConventionalChannels.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber, TierSupport.gobjLocalTier.Networks))
                    {
                        return false;
                    }
                    else
                    {
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }

                case "DSDBM_CHANNEL_DMR_SLOT":
                case "DSDBM_CHANNEL_DMR_COLOUR_CODE":
                case "DSDBM_CHANNEL_TALKGROUP_ID":
                    // The complement of the previous group on the same test: slot, colour code and
                    // talkgroup are enabled only for DMR conventional channels, and no delegate is
                    // asked.
                    return TierSupport.gobjLocalTier.ConventionalChannels.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber, TierSupport.gobjLocalTier.Networks);

                case "DSDBM_NETWORK_CALLID_SET_ID":
                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                case "DSDBM_NETWORK_STATUSID_SET_ID":
                case "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE":
                case "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE":
                case "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE":
                case "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE":
                case "DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE":
                case "DSDBM_NETWORK_INHIBIT_RX_ENABLE":
                case "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE":
                case "DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE":
                case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE":
                case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE":
                    // Profile fields use DmrConventionalProfiles' own
                    // IsNetworkTypeDmrConventional, a different object from the nearby channel and
                    // network checks, and take its answer as it is.
                    return TierSupport.gobjLocalTier.DmrConventionalProfiles.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber);
                case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME":
                    // TX time needs both a DMR conventional profile and radio unit monitor RX
                    // enabled. The RX check runs only after the profile test passes.
                    if (TierSupport.gobjLocalTier.DmrConventionalProfiles.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber))
                    {
                        return TierSupport.gobjLocalTier.DmrConventionalProfiles.IsRadioUnitMonitorRxEnabled(tier.CurrentProvider, recordNumber);
                    }
                    else
                    {
                        return false;
                    }

                case "RXBUSYDETECTTYPE":
                case "DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED":
                case "REVERSETONEBURSTDURATION_T9K":
                case "RTBPHASESHIFT":
                case "CTCSSLEADOUTDELAY":
                case "SUBAUDINVALIDCONFDELAY_T9K":
                case "SUBAUDFILTER_T9K":
                case "DCSTXPOLARITY":
                case "DCSRXPOLARITY":
                case "DCSSTOPTONEDURATION":
                case "DCSLEADOUTDELAY":
                case "HOOKSWITCHMONITOR_T9K":
                case "MONITOROVERRIDES_T9K":
                case "AUTOQUIETTIME_T9K":
                case "AUTOQUIETCOUNTDOWN_T9K":
                case "SIBTENABLED_T9K":
                case "EMCYCLINGALERTTONE":
                    // Here the DMR conventional test is asked of Networks directly. A true result
                    // disables the field; otherwise the delegate decides.
                    if (TierSupport.gobjLocalTier.Networks.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber))
                    {
                        return false;
                    }
                    else
                    {
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }

                case "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID":
                case "DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN":
                case "DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING":
                case "DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING":
                case "DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT":
                case "DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT":
                case "DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE":
                    // The final argument is false for these fields and true for the T2 group
                    // below. Apart from that flag, the two groups are handled alike.
                    return TierSupport.gobjLocalTier.DmrEncryption.IsEncryptionEnabled(tier.CurrentProvider, recordNumber, false);
                case "DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID":
                case "DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN":
                case "DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING":
                case "DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING":
                case "DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT":
                case "DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT":
                case "DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE":
                    return TierSupport.gobjLocalTier.DmrEncryption.IsEncryptionEnabled(tier.CurrentProvider, recordNumber, true);
                case "DSDBM_DMR_CRYPTO_KEY_ID":
                case "DSDBM_DMR_CRYPTO_KEY_TYPE":
                case "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL":
                case "GENERATEDMRENCRYPTIONKEYBUTTON":
                    // The key fields and the generate button are enabled only when a key exists
                    // for the provider, whatever the record number.
                    return TierSupport.gobjLocalTier.DmrEncryption.KeyExists(tier.CurrentProvider);
                case "DSDBM_NETWORK_GPS_REPORTING_FORMAT":
                    return TierSupport.gobjLocalTier.Gps.IsGpsReportingCheckboxChecked(tier.CurrentProvider);
                case "DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS":
                    // Enabled when DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION equals 1
                    // for this record. The value is read from a fixed item of the provider rather
                    // than through get_Field.
                    return ((IPartitionReader)(tier.CurrentProvider)).Items[85].Fields["DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION"].get_ValueLong(recordNumber) == 1;
                case "DSDBM_DMR_IP_PACKET_DATA_SERVICES":
                    return TierSupport.gobjLocalTier.DmrIPData.ShouldIPPacketDataServicesBeEnabled(tier.CurrentProvider);
                case "DSDBM_DMR_IP_ADDRESSING_TYPE":
                case "DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1":
                    // The addressing type and NUM1 follow whether IP packet data services are on
                    // for the record. NUM2 to NUM4 use the separate
                    // ShouldAirInterfaceIPOctetsBeEnabled check.
                    return TierSupport.gobjLocalTier.DmrIPData.IsIpPacketDataServicesEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2":
                case "DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3":
                case "DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4":
                    return TierSupport.gobjLocalTier.DmrIPData.ShouldAirInterfaceIPOctetsBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_DMR_TRUNKED_TRU_PROFILE_ID":
                    return TierSupport.gobjLocalTier.DmrIPData.ShouldDmrTrunkedTruProfileIdBeEnabled(tier.CurrentProvider, recordNumber);
               
                case "DSDBM_TECHNICIAN_ACCESS_PIN1":
                case "DSDBM_TECHNICIAN_ACCESS_PIN2":
                case "DSDBM_TECHNICIAN_ACCESS_PIN3":
                case "DSDBM_TECHNICIAN_ACCESS_PIN4":
                    // All four technician PIN fields share one provider-wide answer; recordNumber
                    // is not passed.
                    return TierSupport.gobjLocalTier.SecurityPinCode.IsTechnicianPinEnabled(tier.CurrentProvider);

                case "DSDBM_MPT_ALIAS":
                case "DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE":
                    // The alias fields are disabled only on Mpt1432. Every other network type,
                    // Etsi included, enables them.
                    return networkType != dsdbm_dmrNetworkType_t.DSDBM_DmrNetworkType_Mpt1432;
                case "DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT":
                    return TierSupport.gobjLocalTier.AutoManualMode.IsAllowAutoManualModeSet(tier.CurrentProvider);
                case "DSDBM_DMR_NAT_LIST_SET_ID":
                    return TierSupport.gobjLocalTier.DmrIPData.ShouldNatListBeEnabled(tier.CurrentProvider, recordNumber);

                case "DSDBM_PPP_ALARM_DIAL_STRING":
                   return TierSupport.gobjLocalTier.Ppp.ShouldPppAlarmDialStringBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_GPS_DEFAULT_ZONE_NAME":
                case "DSDBM_GPS_DEFAULT_WORKGROUP_NAME":
                    return TierSupport.gobjLocalTier.Gps.ShouldGpsDefaultZoneWorkgroupBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_MPT_AVL_PREFIX":
                case "DSDBM_MPT_AVL_IDENT":
                    return TierSupport.gobjLocalTier.Gps.ShouldAvlPrefixIdentBeEnabled(tier.CurrentProvider, recordNumber);
				default:
                    // Any UIID not listed is decided entirely by the delegate tier's validator,
                    // with the caller's original casing and record number.
                    return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
            }
        }
        #endregion
    }
}
