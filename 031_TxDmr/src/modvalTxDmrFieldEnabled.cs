/*
 * Decides whether a configuration field, named by its UI id string, should be enabled given the
 * rest of the radio's configuration. GetEnabledStateByUIID is the single entry point: it rejects
 * record 0, hands Wi-Fi ids to the Wi-Fi module, then reads the current trunked network type once
 * and matches the upper-cased id against a long switch. Each case either tests that network type,
 * reads a field value from the current provider, asks a feature object on the shared
 * TierSupport.gobjLocalTier, or defers to the delegate tier's validator. Ids with no case fall
 * through to that validator, and many cases require both the validator and a network-type test to
 * agree.
 */
using Types;
using XpaCore;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;
using static XpaCore.CommonGlobals;

#nullable disable

namespace TxDmr
{
    //TxDmr main code tree file - Functions related to the ability of fields to be enabled/disabled due to other configuration settings
    internal static class modvalTxDmrFieldEnabled
    {
        #region  Constants and Enums ---------------------------------------------------

        #endregion  Constants and Enums ------------------------------------------------


        #region  Variables -------------------------------------------------------------

        #endregion  Variables ----------------------------------------------------------


        #region  Functions -------------------------------------------------------------

        /// <summary>
        /// Returns the enabled state for the field uiid in record recordNr of tier's current
        /// provider; delegateTier supplies the fallback answer through its Validator, always called
        /// with uiid exactly as passed, not upper-cased. uiid must not be null, since Contains and
        /// ToUpper are called on it directly.
        /// </summary>
        public static bool GetEnabledStateByUIID(Itier tier, Itier delegateTier, string uiid, int recordNr = 1)
        {
            // Record number 0 disables the field outright, before any lookup, so neither the Wi-Fi
            // module nor the validator is consulted for it.
            if (recordNr == 0)
            {
                return false;
            }
            else if (uiid.Contains("_WIFI_"))
            {
                // The "_WIFI_" test runs on uiid as given, before upper-casing, so it is
                // case-sensitive, while the switch below is not.
                return TierSupport.gobjLocalTier.Wifi.GetEnabledStateByUIID(tier, uiid, recordNr);
            }
            else
            {
                // The network type of the current provider is read once here for every non-Wi-Fi
                // id, even for cases that never use it, and shared by all the comparisons below.
                var networkType = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkType(tier.CurrentProvider);

                // Upper-casing makes the case labels match ids in any letter case, e.g.
                // "dsdbm_mpt_la" reaches the DSDBM_MPT_LA case.
                switch (uiid.ToUpper())
                {
                    case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                    case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE":
                        // Reads the diagnostics PAI field of item 140 without a record number.
                        // When it is 1, the answer depends only on whether a DMR network exists;
                        // any other value breaks out of the switch and ends at the final return
                        // false.
                        if (tier.CurrentProvider.Items[140].Fields["DSDBM_MPT_DIAGNOSTICS_PAI"].get_ValueLong() == 1)
                        {
                            return TierSupport.gobjLocalTier.TrunkedNetworks.DmrNetworkExists(tier.CurrentProvider);
                        }

                        break;
                    case "DSDBM_MPT_NOISE_BLANKER":
                    case "DSDBM_MPT_HOME_ZONE":
                        // Enabled only when the delegate validator allows the field and the
                        // network is MPT trunked or DMR; the validator is asked first and
                        // short-circuits the network test when it says no.
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr) 
                            && (networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.MptTrunked 
                                || networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.DMR
                                );
                    case "DSDBM_DMR_NOISE_BLANKER":
                        // The DMR noise blanker state comes wholly from the trunked networks
                        // object and ignores recordNr and the network type read above.
                        return TierSupport.gobjLocalTier.TrunkedNetworks.GetNoiseBlankerEnabledState(tier.CurrentProvider);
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
                        // These MPT trunking settings need no other condition: they are enabled
                        // for MPT trunked or DMR networks and disabled for every other network
                        // type, including Conventional and P25Conventional.
                        return networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.MptTrunked
                                || networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.DMR;
                    case "GRDDMRNETWORKID":
                    case "GRDDMRACQAUTH":
                    case "GRDDMRSITEPREF":
                    case "DSDBM_DMR_DISPLAY_UNICODE_TEXT":
                    case "DSDBM_DMR_COLOUR_CODE":
                    case "DSDBM_MPT_DEREGISTER_ON_POWEROFF":
                    case "DSDBM_DMR_EMERGENCY_CALL_OVERRIDE":
                    case "DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION":
                    case "DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP":
                    case "DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT":
                    case "DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS":
                        // DMR-only settings: unlike the MPT group above, an MPT trunked network
                        // disables them.
                        return networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.DMR;
                    case "DSDBM_OUTGOING_TEXT_FORMAT":
                        // Needs both a trunked network (MPT or DMR) and item 125's SDM call field
                        // equal to 1 for this record. For example, DMR with the field at 1 gives
                        // true, while a Conventional network gives false whatever the field holds.
                        return (networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.MptTrunked
                                || networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.DMR)
                                && tier.CurrentProvider.Items[125].Fields["DSDBM_MPT_CAN_MAKE_SDM_CALLS"].get_ValueLong(recordNr) == 1;
                    case "DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE":
                    case "DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE":
                    case "DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL":
                    case "DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST":
                    case "DSDBM_GPS_DURING_VOICE_CALL":
                    case "DSDBM_GPS_FORMAT":
                    case "DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL":
                        // All seven GPS supplementary-data and GPS format ids share one answer
                        // from the GPS module for this record.
                        return TierSupport.gobjLocalTier.Gps.ShouldEnabledGPSSupplementaryDataFields(tier, recordNr);
                    case "DSDBM_MPT_BASIC_REGROUP":
                        // Enabled for every network type except Conventional, so P25Conventional,
                        // MPT trunked and DMR all enable basic regroup.
                        return networkType != (dsdbm_dmrNetworkType_t)NetworkTypes.Conventional;
                    case "DSDBM_MPT_TRK_RX_CHAN_SPACE_UI":
                    case "DSDBM_MPT_TRK_TX_CHAN_SPACE_UI":
                        // Both RX and TX trunked channel spacing fields take the same answer from
                        // the trunked channels object.
                        return TierSupport.gobjLocalTier.TrunkedChannels.SpacingFieldEnableState(tier, recordNr);
                    case "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR":
                    case "DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT":
                        // Same rule as the noise blanker and home zone group: the delegate
                        // validator and an MPT trunked or DMR network must both allow the field.
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr)
                            && (networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.MptTrunked
                                || networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.DMR);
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
                        // The dialling and busy-group ids again require both the delegate
                        // validator and an MPT trunked or DMR network.
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr) 
                            && (networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.MptTrunked
                                || networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.DMR);
                    case "DSDBM_EMERG_CYCLING_CANCEL_ON_PTT":
                        // Cancel-on-PTT needs emergency enabled (value 1) and a cycling type other
                        // than 0 in the same record; e.g. EmergencyEnabled 1 with EmCyclingType 0
                        // gives false.
                        return (tier.CurrentProvider.get_Field("EmergencyEnabled").get_ValueLong(recordNr) == 1
                                && tier.CurrentProvider.get_Field("EmCyclingType").get_ValueLong(recordNr) != 0);
                    case "DSDBM_MPT_GROUP_CALL_MIN_UI":
                    case "DSDBM_MPT_GROUP_CALL_MAX_UI":
                        // The group call min and max fields are judged by the radio unit id
                        // module, which also receives the delegate tier and the id so it can tell
                        // the two apart.
                        return TierSupport.gobjLocalTier.RadioUnitId.GroupCallFieldsEnabled(tier.CurrentProvider, delegateTier, uiid, recordNr);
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
                        // Every virtual matrix assignment popup field is passed to the matrix
                        // module with its id, so one method decides each field separately.
                        return TierSupport.gobjLocalTier.Matrix.ShouldAssignmentPopupFieldBeEnabled(tier.CurrentProvider, recordNr, uiid);
                    case "DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED":
                    case "DSDBM_3WAY_TRUNKED_VALUE_A":
                    case "DSDBM_3WAY_TRUNKED_VALUE_B":
                    case "DSDBM_3WAY_TRUNKED_VALUE_C":
                        // The 3-way trunked selector operation and its three values are enabled
                        // exactly when a value can be assigned to the selector position for this
                        // provider; recordNr is passed through.
                        return TierSupport.gobjLocalTier.TrunkedSelectors.CanAssignValueToPosition(tier.CurrentProvider, recordNr);
                    case "DSDBM_16_WAY_POSITION_TRUNKED":
                        // The 16-way trunked position field is disabled for every record and
                        // configuration.
                        return false;
                    case "DSDBM_16_WAY_OPTION_TRUNKED":
                    case "DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED":
                        // Option and operation fields are enabled for any assignment type except
                        // disabled. The filter field below needs zones and workgroups exactly.
                        return TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) != iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED;
                    case "DSDBM_16_WAY_OPTION_FILTER_TRUNKED":
                        // The filter field is enabled only for the zones-and-workgroups
                        // assignment, so a channels or any other non-disabled assignment leaves it
                        // off while option and operation stay on.
                        return TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS;
                    case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                        // The startup channel or group field defers entirely to the startup module
                        // for this record.
                        return TierSupport.gobjLocalTier.Startup.ShouldStartupChannelGroupBeEnabled(tier, recordNr);
                    case "DSDBM_3WAY_KEYTYPE":
                        // On a portable radio, a 3-way trunked selector assignment value of 2 in
                        // item 2009 disables the key type; in any other case the delegate
                        // validator decides.
                        if (IsPortable(tier) && tier.CurrentProvider.Items[2009].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].get_ValueLong() == 2)
                        {
                            return false;
                        }
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr);
                    case "DSDBM_MPT_SCANNING_ICON_DISPLAY":
                    case "DSDBM_TRUNKED_DEFAULT_SCANNING_STATE":
                        bool result;
                        // Scanning counts as enableable if the menu allows it; only when it does
                        // not is the function-key check made.
                        if (TierSupport.gobjLocalTier.MenuEdit.IsScanningEnableableViaMenu(tier.CurrentProvider))
                        {
                            result = true;
                        }
                        else
                        {
                            result = TierSupport.gobjLocalTier.KeySettings.IsScanningEnableableViaFunctionKey(tier.CurrentProvider);
                        }
                        if (!result)
                        {
                            // Asking for either scanning id's state has a side effect: when
                            // scanning can be enabled neither from the menu nor from a function
                            // key, the provider's scanning settings are reset to their defaults
                            // before false is returned.
                            TierSupport.gobjLocalTier.ScanGroups.SetScanningSettingsToDefault(tier.CurrentProvider);
                        }
                        return result;
                    case "DSDBM_MPT_IDLE_DISPLAY":
                    case "PTTPRESSCALLSETUP1_T9K":
                    case "PTTPRESSCALLSETUP2_T9K":
                        // Always enabled on non-portable radios. On portables they are disabled
                        // only when the 16-way assignment is channels.
                        return (!IsPortable(tier))
                                || (TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) != iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_CHANNELS);
                    case "GROUPMEMBERSHIPWORKGROUPASSIGNMENTS":
                    case "DSDBM_MPT_USER_GROUP_EDIT":
                    case "DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE":
                    case "DSDBM_MPT_USER_GROUP_OVERRIDE":
                    case "DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED":
                    case "DSDBM_DMR_HOME_GROUP_SUBSCRIBED":
                    case "DSDBM_DMR_HOME_ZONE_NAME":
                    case "DSDBM_DMR_HOME_WORKGROUP_NAME":
                        // These group membership, home and startup subscription ids follow the
                        // workgroup user interface setting alone.
                        return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider);
                    case "DSDBM_DMR_STARTUP_ZONE_NAME":
                        // The startup zone name needs the workgroup UI and is disabled once the
                        // selectors use zones.
                        return (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider)
                                && !TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(tier.CurrentProvider));
                    case "DSDBM_DMR_STARTUP_WORKGROUP_NAME":
                        // Mirror of the zone rule: the startup workgroup name needs the workgroup
                        // UI and is disabled once the selectors use workgroups.
                        return (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider)
                                && !TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(tier.CurrentProvider));
                    case "DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES":
                        // Subscribe-new-entries is judged per record by the radio unit id module.
                        return TierSupport.gobjLocalTier.RadioUnitId.GetSubscribeNewEntriesEnabledState(tier.CurrentProvider, recordNr);
                    case "GROUPADDRESSTRUNKING":
                        // The inverse of the workgroup UI rule: trunking group addresses are
                        // enabled only when the workgroup UI is not in use.
                        return (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider));                        
                    case "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME":
                        // The display-time field is enabled for any last-dialled-call display
                        // setting except never.
                        return (TierSupport.gobjLocalTier.MptDmrIdleDisplay.DisplayLastDialledCallSetting(tier.CurrentProvider) != dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_NEVER);
                    case "DSDBM_MPT_PTT_LAST_DIALLED_CALL":
                        // Stricter than the display-time case above: only the immediately setting
                        // enables PTT on the last dialled call. With never both fields are
                        // disabled; with any setting other than never or immediately, display time
                        // is enabled and this field is not.
                        return (TierSupport.gobjLocalTier.MptDmrIdleDisplay.DisplayLastDialledCallSetting(tier.CurrentProvider) == dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_IMMEDIATELY);
                    case "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME":
                    case "DSDBM_MPT_PTT_LAST_INCOMING_CALL":
                        // Both incoming-call fields depend on the display-last-incoming-call field
                        // being exactly 1 in this record.
                        return tier.CurrentProvider.get_Field("DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL").get_ValueLong(recordNr) == 1;
                    case "DSDBM_MPT_MANDOWN_DIAL_STRING":
                        // The man-down dial string is judged per provider only; recordNr is not
                        // passed.
                        return TierSupport.gobjLocalTier.LoneWorker.IsLoneworkerDialStringEnabled(tier.CurrentProvider);
                    case "DSDBM_MANDOWN_ERROR_RETRY_PERIOD":
                        // Retry period and retry attempts below are judged per record by the lone
                        // worker module.
                        return TierSupport.gobjLocalTier.LoneWorker.IsErrorRetryPeriodEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_MANDOWN_RETRY_ATTEMPTS":
                        return TierSupport.gobjLocalTier.LoneWorker.IsRetryAttemptsEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED":
                    case "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25":
                        // Both trunked and conventional-or-P25 lone worker emergency types are
                        // enabled when lone worker is on for this record.
                        return TierSupport.gobjLocalTier.LoneWorker.IsLoneWorkerOn(tier.CurrentProvider, recordNr);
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
                    case "DSDBM_EMERGENCY_WORKGROUP_NAME":
                        // Custom zone and workgroup strings, labels and titles, user group select
                        // and the emergency workgroup name all follow the workgroup UI setting.
                        return TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider);
                    case "DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP":
                        // Send-to-current-workgroup needs the workgroup UI and is disabled once an
                        // emergency workgroup is set for this record.
                        return (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && !TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroupSet(tier.CurrentProvider, recordNr));
                    case "DSDBM_MDC_TONE_BLANKING_ENABLED_UI":
                        // MDC tone blanking is enabled only when MDC decode is 1 in the same
                        // record.
                        return tier.CurrentProvider.get_Field("DSDBM_NETWORK_MDC_DECODE_ENABLED_UI").get_ValueLong(recordNr) == 1;
                    case "DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP":
                        // The two group scan ids are answered by different modules: workgroup
                        // subscriptions here and radio unit id in the next case.
                        return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ShouldGroupSelectBeEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_DMR_GROUP_SCAN_GROUP_NAME":
                        return TierSupport.gobjLocalTier.RadioUnitId.ShouldGroupSelectBeEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING":
                        // The Bluetooth confirm-before-connecting field is judged per record by
                        // the Bluetooth module.
                        return TierSupport.gobjLocalTier.Bluetooth.ShouldConfirmBeforeConnectingBeEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_DMR_TX_VOICE_HEADERS":
                        // The DMR TX voice header field is judged per record by the trunked
                        // networks module.
                        return TierSupport.gobjLocalTier.TrunkedNetworks.GetTxVoiceHeadersEnabledState(tier.CurrentProvider, recordNr);
                    case "DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS":
                    case "DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS":
                    case "DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS":
                    case "DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS":
                        // Impolite transmit options are the reverse of the trunked groups: enabled
                        // only on Conventional or P25Conventional networks, disabled on MPT
                        // trunked and DMR.
                        return (networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.Conventional
                            || networkType == (dsdbm_dmrNetworkType_t)NetworkTypes.P25Conventional);
                    case "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS":
                        // Emergency-calls-are-SOS follows whether MPT/DMR emergency is enabled for
                        // this record.
                        return TierSupport.gobjLocalTier.Emergency.IsMptDmrEmergencyEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX":
                    case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                        // The prime emergency address fields are checked in order: sending to the
                        // current workgroup disables them, then a set emergency workgroup disables
                        // them, and only when neither holds does the delegate validator decide.
                        if (TierSupport.gobjLocalTier.Emergency.EmergencySendToCurrentWorkgroup(tier.CurrentProvider, recordNr))
                        {
                            return false;
                        }
                        else if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroupSet(tier.CurrentProvider, recordNr))
                        {
                            return false;
                        }
                        else
                        {
                            return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr);
                        }
                    case "RXSIGNALLING_T9K":
                    case "TXSIGNALLING_T9K":
                    case "CHANNELBANDWIDTH_T9K":
                    case "DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED":
                        // Analogue signalling and bandwidth fields of a conventional channel are
                        // disabled when the channel's network is DMR conventional; otherwise the
                        // delegate validator decides. The channels object is given the shared
                        // Networks object for this check.
                        if (TierSupport.gobjLocalTier.ConventionalChannels.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNr, TierSupport.gobjLocalTier.Networks))
                        {
                            return false;
                        }
                        else
                        {
                            return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr);
                        }
                    case "DSDBM_CHANNEL_DMR_SLOT":
                    case "DSDBM_CHANNEL_DMR_COLOUR_CODE":
                    case "DSDBM_CHANNEL_TALKGROUP_ID":
                        // The complement of the previous case: DMR slot, colour code and talkgroup
                        // id are enabled exactly when the same check finds a DMR conventional
                        // network.
                        return TierSupport.gobjLocalTier.ConventionalChannels.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNr, TierSupport.gobjLocalTier.Networks);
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
                        // These per-network call and signalling permissions use the DMR
                        // conventional profiles object's own network-type check, not the channels
                        // or networks one.
                        return TierSupport.gobjLocalTier.DmrConventionalProfiles.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNr);
                    case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME":
                        // The monitor TX time first needs a DMR conventional profile, so a non-DMR
                        // profile returns false without asking about radio unit monitor RX.
                        if (!TierSupport.gobjLocalTier.DmrConventionalProfiles.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNr))
                        {
                            return false;
                        }
                        // With a DMR conventional profile, the TX time is enabled when the
                        // profile's radio unit monitor RX check passes.
                        return TierSupport.gobjLocalTier.DmrConventionalProfiles.IsRadioUnitMonitorRxEnabled(tier.CurrentProvider, recordNr);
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
                        // These analogue tone and squelch settings are disabled when the Networks
                        // object reports DMR conventional for this record; otherwise the delegate
                        // validator decides.
                        if (TierSupport.gobjLocalTier.Networks.IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNr))
                        {
                            return false;
                        }
                        else
                        {
                            return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr);
                        }
                    case "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID":
                    case "DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN":
                    case "DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING":
                    case "DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING":
                    case "DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT":
                    case "DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT":
                    case "DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE":
                        // Per-record encryption settings are enabled when encryption is enabled
                        // for that record.
                        return TierSupport.gobjLocalTier.DmrEncryption.IsEncryptionEnabled(tier.CurrentProvider, recordNr);
                    case "DSDBM_DMR_CRYPTO_KEY_ID":
                    case "DSDBM_DMR_CRYPTO_KEY_TYPE":
                    case "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL":
                    case "GENERATEDMRENCRYPTIONKEYBUTTON":
                        // Key id, type, data and the generate-key button are enabled whenever a
                        // key exists for the provider; recordNr is not consulted.
                        return TierSupport.gobjLocalTier.DmrEncryption.KeyExists(tier.CurrentProvider);
                    default:
                        // Any id not listed above is answered by the delegate tier's validator
                        // with the original id and record number.
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNr);
                }

                // Reached only by the break in the diagnostics serial port case, when the PAI
                // field is not 1, so those two fields end up disabled.
                return false;
            }
        }

        #endregion  Functions ----------------------------------------------------------
    }
}
