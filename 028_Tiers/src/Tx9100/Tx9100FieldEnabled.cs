/*
 * Decides whether an editor field, named by a UI id, is enabled for one record of a Tx9100 tier's
 * data. GetEnabledStateByUIID upper-cases the id and switches on it. Most cases read fields from
 * the tier's current provider, cast to IPartitionReader, and compare them with enum constants.
 * Others call the shared helper objects on TierSupport.gobjLocalTier, or fall back to
 * delegateTier.Validator for ids they do not handle. A few cases also write a value back into the
 * provider, so a lookup can change the data it reads. IsCurrentScanGroupMembersDigital serves the
 * vote-scan preamble case: it walks the current scan group's member channels and compares their
 * network modulation types.
 */
using System;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using XpaCore;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Holds no fields. Everything the rules read comes from the tiers passed in and from
    /// TierSupport.gobjLocalTier.
    /// </summary>
    static class Tx9100FieldEnabled
    {
        /// <summary>
        /// Returns the enabled state of the field uiid for record recordNumber, which defaults to
        /// 1. tier supplies the data being edited. delegateTier.Validator answers every id not
        /// listed here, and some listed cases use it as a first gate or as a last resort.
        /// </summary>
        public static bool GetEnabledStateByUIID(Itier tier, Itier delegateTier, string uiid, int recordNumber = 1)
        {
            // Starts as true because one branch of the talkgroup/call-id case can finish without
            // assigning. Every other case either assigns a value or returns directly.
            bool retValue = true;
            // Filled only by the talkgroup/call-id case, which passes both values to the
            // messenger's trunking-key check.
            string networkId = String.Empty;
            string wacnId = String.Empty;

            // Record numbers are 1-based here: the default is 1, and single global values are read
            // at record 1 throughout. Record 0 is rejected as disabled before any field lookup or
            // side-effecting write can happen.
            if(recordNumber == 0)
            {
                return false;
            }

            // Convert uiid to uppercase to avoid any casing problems.
            Iprovider torso = tier.CurrentProvider;

            // These locals are declared once so the cases can share them. Each case assigns a
            // local before reading it.
            int profileRecord;
            cpapcv_networkModulationType_t modulationType;
            dsdbm_trunkingKey_t trunkingKeyType;
            cpcvnw_networkType_t signallingType;

            // Each case label is compared with the upper-cased form of uiid. Cases that end in
            // break fall through to the single return at the bottom; cases that return skip it.
            switch (uiid.ToUpperInvariant())
            {
                case "NETWORKID":
                {
                    // This id is never enabled for this tier.
                    retValue = false;
                    break;
                }
                case "DSDBM_CHASSIS_SERIAL_NUMBER":
                case "SERIALNUMBER":
                    {
                        // Disabled by default, and enabled only when both lookups below find a
                        // match and the trunking key validates.
                        retValue = false;
                        // FindLong searches every record of the field, so a result above zero
                        // means some profile, not necessarily recordNumber, is P25 trunked and
                        // some record has anti-cloning enabled.
                        if(((IPartitionReader)tier.CurrentProvider).Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].FindLong((int)cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked)>0 &&
                           ((IPartitionReader)tier.CurrentProvider).Items[230].Fields["DSDBM_ANTI_CLONING_ENABLED"].FindLong((int)dsdbm_enable_t.dsdbm_enable_enabled) > 0)
                        {
                            // Uses the overload taking true and record 0 rather than recordNumber,
                            // because the serial number is not tied to one profile record.
                            retValue = TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, true, 0);
                        }
                        break;
                    }
                case "DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT":
                    {
                        // This encryption option applies only to portable tiers.
                        retValue = CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName);
                        break;
                    }
                case "SIGNALLINGTYPE":
                {
                    // Enabled for analog, APCO and P25 repeater modulation. The non-short-circuit
                    // | reads the modulation field three times; the result is the same as with ||.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) == (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_analog |
                               ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) == (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_apco |
                               ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) == (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25repeater;
                        break;
                }
                case "NETWORKSIGNALLINGID":
                {
                        // Returns directly: the network signalling id is enabled only when the
                        // profile's signalling type is tone-and-DTMF.
                        return TierSupport.gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNumber) == cpcvnw_networkType_t.cpcvnw_networkType_toneAndDtmfSignalling;
                }
                case "DSDBM_NETWORK_SUSPEND_SCANNING":
                {
                    // Enabled only when the modulation is neither P25 trunked nor P25 repeater.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) != (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked
                        && ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) != (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25repeater;
                   
                    // Besides disabling the control, this forces the stored suspend-scanning value
                    // to enabled for that record. The data then stays consistent with a field the
                    // user can no longer change.
                    if(!retValue) // Cannot suspend scanning while trunked
                        ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_SUSPEND_SCANNING").set_ValueLong(recordNumber,(long)dsdbm_enable_t.dsdbm_enable_enabled);

                    break;
                }
                case "DSDBM_SECURITY_PIN1":
                case "DSDBM_SECURITY_PIN2":
                case "DSDBM_SECURITY_PIN3":
                case "DSDBM_SECURITY_PIN4":
                {
                    // The four PIN fields share one rule in Startup, which receives the original
                    // uiid so it can tell them apart.
                    retValue = TierSupport.gobjLocalTier.Startup.SecurityPinEnabledState(tier,delegateTier,uiid,recordNumber);
                    break;
                }
                case "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID":
                {
                    // The source id is editable when either the uninhibit or the inhibit receive
                    // option is enabled for this record.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_UNINHIBIT_RX_ENABLE").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled
                        | ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_INHIBIT_RX_ENABLE").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID":
                {
                    // Reads from the profile record the channel profile reports as current, not
                    // from recordNumber. The result therefore follows whichever profile is
                    // selected.
                    profileRecord = TierSupport.gobjLocalTier.ChannelProfile.GetCurrentProfileRecord(tier.CurrentProvider);
                    // Compares the inhibit/uninhibit source id value at that record with the
                    // enabled constant.
                    retValue = ((IPartitionReader) tier.CurrentProvider).Items[200].Fields["DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID"].get_ValueLong(profileRecord) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;                    
                }
                case "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION":
                {
                    // The destination is only meaningful when message-update transmit is enabled.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE").get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST":
                {
                    // The strapped individual destination needs both the destination option and
                    // transmit enabled. The & evaluates both reads but gives the same result as
                    // &&.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION").get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_enabled &
                               ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE").get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "AUTOOVERBEEPFREQUENCY":
                {
                    // The frequency is used only when release signalling is set to the scan busy
                    // tone.
                    retValue = ((IPartitionReader)torso).get_Field("SignallingOnPTTRelease_t9k").get_ValueLong(recordNumber) == (long)SignallingType_t9k.SignallingType_t9k_ScanBusyTone;
                    break;
                }
                case "DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT":
                {
                    // Phase shift matters only when a reverse-tone-burst duration is set, that is,
                    // a value above zero.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_SUBAUD_CTCSS_RTB_DURATION").get_ValueLong(recordNumber) > 0;
                    break;
                }
                case "DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY":
                {
                    // Uses the same rule as the phase shift: a positive reverse-tone-burst
                    // duration.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_SUBAUD_CTCSS_RTB_DURATION").get_ValueLong(recordNumber) > 0;
                    break;
                }
                case "SIGNALLINGONPTTPRESS_T9K":
                case "SIGNALLINGONPTTRELEASE_T9K":
                {
                    // The "Undefined" arguments are passed unchanged to ActiveSignallingType. The
                    // press and release fields are enabled whenever any signalling type is active.
                    retValue = TierSupport.gobjLocalTier.ChannelProfile.ActiveSignallingType(tier, "Undefined", "Undefined", recordNumber)!= cpcvnw_networkType_t.cpcvnw_networkType_undefined;
                    break;
                }
                case "DSDBM_NETWORK_AUDIBLE_SIDETONES":
                {
                    // Sidetones are enabled when press or release signalling is the audible tone.
                    retValue = ((IPartitionReader)torso).get_Field("SignallingOnPTTPress_t9k").get_ValueLong(recordNumber) == (long)SignallingType_t9k.SignallingType_t9k_AudibleTone;
                    retValue |= ((IPartitionReader)torso).get_Field("SignallingOnPTTRelease_t9k").get_ValueLong(recordNumber) == (long)SignallingType_t9k.SignallingType_t9k_AudibleTone;
                    if (!retValue)                                             
                    {
                        // Only when neither is the audible tone is the delegate tier asked. So the
                        // tone settings can force the field on, but cannot force it off.
                        retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }

                    break;
                }

                case "DTMFANISEQUENCE8200":
                case "DTMFEMERGENCYSEQUENCE":
                case "DTMFSTANDARDTONEPERIOD":
                case "DTMFSPECIALTONEPERIOD":
                case "DTMFINTERTONEGAP":
                case "DTMFLEADINDELAY":
                case "DTMFLEADOUTDELAY":
                case "DTMFFIRSTTONEPERIODMULTIPLIER":
                {
                    // All DTMF timing and sequence fields require tone-tone signalling to be
                    // active on the record.
                    retValue = TierSupport.gobjLocalTier.ChannelProfile.ActiveSignallingType(tier, "Undefined", "Undefined", recordNumber) == cpcvnw_networkType_t.cpcvnw_networkType_ToneToneSignalling;
                    break;
                }
                case "DSDBM_MDC1200_RADIO_ID_HEX":
                case "DSDBM_MDC1200_ANI_SEQUENCE_HEX":
                case "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX":
                case "DSDBM_MDC1200_LEAD_IN_DELAY":
                case "DSDBM_MDC1200_LEAD_OUT_DELAY":
                case "DSDBM_MDC_PREAMBLE_DURING_LEAD_IN":
                case "DSDBM_NETWORK_MDC_DECODE_ENABLED":
                    {
                        // MDC1200 fields follow the active signalling type. This group and the
                        // inhibit/uninhibit group below apply the same test.
                        retValue = TierSupport.gobjLocalTier.ChannelProfile.ActiveSignallingType(tier, "Undefined", "Undefined", recordNumber) == cpcvnw_networkType_t.cpcvnw_networkType_mdc1200Signalling;
                        break;
                    }
                case "DSDBM_MDC1200_UNINHIBIT_ENABLE":
                case "DSDBM_MDC1200_INHIBIT_ENABLE":
                {
                    retValue = TierSupport.gobjLocalTier.ChannelProfile.ActiveSignallingType(tier, "Undefined", "Undefined", recordNumber) == cpcvnw_networkType_t.cpcvnw_networkType_mdc1200Signalling;
                    break;
                }
                case "DSDBM_APCO_DUAL_TALKBACK_OPTION":
                {
                    // Always disabled on this tier.
                    retValue = false;
                    break;
                }
                case "DSDBM_APCO_DUAL_TX_MODE":
                {
                    // The dual transmit mode applies only to APCO modulation.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) == (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_apco;
                    break;
                }
                case "DSDBM_NETWORK_APCO_UNIT_ID":
                case "DSDBM_NETWORK_APCO_UNIT_ID_HEX":
                {
                    // The modulation type is read once and cast, so the branches below test the
                    // same value.
                    modulationType = (cpapcv_networkModulationType_t)((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber);
                    // First branch: anti-cloning on and P25 trunked. The unit id is then editable
                    // only if a trunking key validates for this record. The & evaluates both
                    // sides.
                    if (((IPartitionReader)tier.CurrentProvider).Items[230].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled &
                        modulationType == cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked)
                    {
                        retValue = TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false, recordNumber);
                    }
                    else if (modulationType == cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked)
                    {
                        // Second branch: trunked without anti-cloning. The key type is read from
                        // item 230 at the same record.
                        trunkingKeyType = (dsdbm_trunkingKey_t)((IPartitionReader)torso).Items[230].Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(recordNumber);
                        // || short-circuits, so the key is validated only for the auth-plugin key
                        // type. Any other key type leaves the unit id enabled.
                        retValue = trunkingKeyType != dsdbm_trunkingKey_t.dsdbm_trunkingKey_authPlugin ||
                                   TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false, recordNumber);
                    }
                    else
                    {
                        // Non-trunked profiles: the unit id is enabled for every modulation except
                        // analog.
                        retValue = modulationType != cpapcv_networkModulationType_t.cpapcv_networkModulationType_analog;
                    }
                    break;
                }
                case "EMCHANNELTYPE":
                {
                    // Emergency is tested with the literal 1 here; other emergency cases compare
                    // against the enabled constant.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1;
                    if (retValue)
                    {
                        // Even with emergency on, a checked manual-response box disables the
                        // channel type.
                        retValue = !TierSupport.gobjLocalTier.Emergency.IsManualResponseCheckboxChecked(tier.CurrentProvider, recordNumber);
                    }

                    break;
                }
                case "STEALTHFALSEPOWERDOWN":
                {
                    bool enabled;
                    // Needs emergency enabled and a mobile tier. && skips the tier test when
                    // emergency is off.
                    if (((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1 && CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName))
                    {
                        // Only then does the stealth option depend on whether a stealth emergency
                        // I/O action is selected.
                        enabled = TierSupport.gobjLocalTier.ProgIO.IsStealthEmergencyIOActionSelected(tier.CurrentProvider);
                    }
                    else
                    {
                        enabled = false;
                    }
                    retValue = enabled;
                    break;
                }

                case "EMTXONHIGHPOWER":
                {
                    // The booster setting is global and read at record 1. When it is on,
                    // transmitting emergency on high power is always disabled.
                    if (((IPartitionReader)torso).get_Field("DSDBM_ENABLE_110W_BOOSTER").get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_enabled)
                    {
                        retValue = false;
                    }
                    else
                    {
                        // Impolite emergency enables the option by itself. Otherwise it follows
                        // the emergency-enabled flag for the record.
                        if (((IPartitionReader)torso).get_Field("DSDBM_APCO_EMERG_IMPOLITE").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled)
                            retValue = true;
                        else
                        {
                            retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                        }
                    }
                    break;
                }
                case "DSDBM_APCO_EMERG_IMPOLITE":
                {
                    // Impolite emergency is unavailable when the emergency transmission is analog.
                    retValue = !TierSupport.gobjLocalTier.Emergency.IsAnalogTx(tier, recordNumber);
                    if(!retValue)
                    {
                        ((IPartitionReader) torso).get_Field("DSDBM_APCO_EMERG_IMPOLITE").set_ValueLong(recordNumber, (long)dsdbm_enable_t.dsdbm_enable_disabled);
                    }
                    if (retValue)
                    {
                        // This runs only when the first test passed: a checked manual-response box
                        // also disables the option, but leaves the stored value untouched.
                        retValue = !TierSupport.gobjLocalTier.Emergency.IsManualResponseCheckboxChecked(tier.CurrentProvider, recordNumber);
                    }

                    break;
                }

                case "EMCHANNEL":
                {
                    // The emergency channel is chosen only when emergency is on and the channel
                    // type is "use entered channel".
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled && ((IPartitionReader)torso).get_Field("EmChannelType").get_ValueLong(recordNumber) == (long)cpgrem_emergencyChannelType_t.cpgrem_emergencyChannelType_useEnterChannel;
                    break;
                }
                case "EMCALLOUTTYPE":
                {
                    // The "Undefined" arguments are passed through unchanged, as in the signalling
                    // cases.
                    retValue = TierSupport.gobjLocalTier.Emergency.IsCalloutEnabled(tier, "Undefined", "Undefined", recordNumber);
                    if(retValue)
                    {
                        // A checked manual-response box disables the callout type even when
                        // callout is enabled.
                        retValue = !TierSupport.gobjLocalTier.Emergency.IsManualResponseCheckboxChecked(tier.CurrentProvider, recordNumber);
                    }

                    break;
                }
                case "EMCALLOUTNUMBER":
                {
                    // The callout number is editable only when the callout type holds the literal
                    // value 2.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled && ((IPartitionReader)torso).get_Field("EmCallOutType").get_ValueLong(recordNumber) == 2;
                    break;
                }
                case "EMCALLOUTREPEATINTERVAL":
                {
                    // The repeat interval accepts callout type 1 or 2. The number, above, accepts
                    // only 2.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled && (((IPartitionReader)torso).get_Field("EmCallOutType").get_ValueLong(recordNumber) == 1 || ((IPartitionReader)torso).get_Field("EmCallOutType").get_ValueLong(recordNumber) == 2);
                    break;
                }
                case "EMCYCLINGALERTTONE":
                {
                    // The cycling alert tone needs emergency on and a profile that is analog or
                    // dual with analog transmit.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled && TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(tier.CurrentProvider, recordNumber);
                    break;
                }
                case "EMCYCLINGNUMBER":
                {
                    // The cycling count is used only for the receive/transmit cycling type.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled && ((IPartitionReader)torso).get_Field("EmCyclingType").get_ValueLong(recordNumber) == (long)EmergencyCyclingType_t9k.EmergencyRxTx;
                    break;
                }
                case "EMCYCLINGRXTIME":
                case "EMCYCLINGTXTIME":
                case "DSDBM_EMERG_CYCLING_CANCEL_ON_PTT":
                {
                    // The receive/transmit times and cancel-on-PTT apply to any cycling type
                    // except Off.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled && ((IPartitionReader)torso).get_Field("EmCyclingType").get_ValueLong(recordNumber) != (long)EmergencyCyclingType_t9k.Off;
                    break;
                }
                case "EMCYCLINGANI":
                {
                    // The cycling ANI needs all of: emergency on, a signalling type other than
                    // undefined or tone, cycling not Off, and either analog modulation or dual
                    // transmit set to analog.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled
                        && ((IPartitionReader)torso).get_Field("SignallingType").get_ValueLong(recordNumber) != (long)cpcvnw_networkType_t.cpcvnw_networkType_undefined
                        && ((IPartitionReader)torso).get_Field("SignallingType").get_ValueLong(recordNumber) != (long)cpcvnw_networkType_t.cpcvnw_networkType_tone
                        && ((IPartitionReader)torso).get_Field("EmCyclingType").get_ValueLong(recordNumber) != (long)EmergencyCyclingType_t9k.Off
                        && (((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) == (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_analog
                        || ((IPartitionReader)torso).get_Field("DSDBM_APCO_DUAL_TX_MODE").get_ValueLong(recordNumber) == (long)(dsdbm_dual_tx_mode_t.dsdbm_dual_tx_mode_analog));
                    // When the gate passes, two signalling types refine the result; any other type
                    // keeps it true.
                    if (retValue)
                    {
                        signallingType = (cpcvnw_networkType_t)((IPartitionReader)torso).get_Field("SignallingType").get_ValueLong(recordNumber);
                        if (signallingType == cpcvnw_networkType_t.cpcvnw_networkType_ToneToneSignalling)
                        {
                            // With tone-tone signalling, the ANI is enabled only if a DTMF ANI
                            // sequence is entered. A null or empty string disables it.
                            retValue = !String.IsNullOrEmpty(((IPartitionReader)torso).get_Field("DTMFAniSequence8200").get_ValueString(recordNumber));
                        }
                        else if (signallingType == cpcvnw_networkType_t.cpcvnw_networkType_toneAndDtmfSignalling)
                        {
                            // With tone-and-DTMF signalling, the delegate tier decides.
                            retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                        }
                    }
                    break;
                }
                case "EMCYTXBEGINTONEFREQ":
                case "EMCYTXBEGINTONEDURATION":
                case "EMCYTXENDTONEFREQ":
                case "EMCYTXENDTONEDURATION":
                {
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled
                        && TierSupport.gobjLocalTier.ChannelProfile.IsProfileAnalogOrDualWithAnalogTx(tier.CurrentProvider, recordNumber)
                        && ((IPartitionReader)torso).get_Field("EmCyclingAlertTone").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_NETWORK_APCO_LONEWORKER_STATUS":
                {
                    // Returns directly; the LoneWorker helper owns this rule.
                    return TierSupport.gobjLocalTier.LoneWorker.IsLoneworkerStatusAvailable(tier.CurrentProvider, recordNumber);
                }
                case "ACTIONPARAMPRESETCHANNEL":
                {
                    // Each ACTIONPARAM case checks whether the named localized action appears in
                    // the "1108.Action" list. That parameter field is shown only when its action
                    // is configured.
                    retValue = TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action",Resources.PresetChannel,tier);
                    break;
                }
                case "ACTIONPARAMHOMECHANNEL":
                {
                    retValue = TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action",Resources.HomeChannel,tier);
                    break;
                }
                case "ACTIONPARAMEMERGENCYMODE":
                {
                    retValue = TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action",Resources.EnterEmergencyMode,tier);
                    break;
                }
                case "ACTIONPARAMTOGGLEMUTEEXTERNALAUDIO":
                {
                    retValue = TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action",Resources.MuteExternalAudioInput,tier);
                    break;
                }
                case "ACTIONPARAMMUTEAUDIOOUTPUT":
                {
                    retValue = TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action",Resources.Info_ProgIOMuteAudioOutput,tier);
                    break;
                }
                case "ACTIONPARAMUNMUTEAUDIOOUTPUT":
                {
                    retValue = TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action",Resources.UnmuteAudioOutputPath,tier);
                    break;
                }
                case "DSDBM_ENABLE_110W_BOOSTER":
                {
                    // Enabled only when the tier name is exactly "TM9000" and the global Band_t9k
                    // value at record 1 equals the enabled constant.
                    retValue = tier.CurrentTierInfo.TierName == "TM9000" && ((IPartitionReader)tier.CurrentProvider).get_Field("Band_t9k").get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "CHANNELANR":
                {
                    // Channel ANR and companding rules live in the Channels helper and take the
                    // record number.
                    retValue = TierSupport.gobjLocalTier.Channels.GetANREnabledState(tier, recordNumber);
                    break;
                }
                case "CHANNELCOMPANDING":
                {
                    retValue = TierSupport.gobjLocalTier.Channels.GetCompandingEnabledState(tier, recordNumber);
                    break;
                }
                case "RXBUSYDETECTTYPE":
                {
                    // Receive busy detection does not apply to P25 trunked profiles.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) != (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked;
                    break;
                }

                case "T2000MICATTACHED_T9K":
                case "PATIMER":
                case "PAPRESETVOLLEVEL":
                {
                    // These PA and mic fields exist only on mobile tiers. On a mobile tier the
                    // delegate tier decides.
                    if (CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName))
                    {
                        retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }
                    else
                    {
                        retValue = false;
                    }
                    break;
                }
                case "MONITOROVERRIDES_T9K":
                case "AUTOQUIETTIME_T9K":
                {
                    // Monitor overrides and auto-quiet time are disabled for P25 trunked profiles;
                    // this reads item 200 directly.
                    retValue = ((IPartitionReader) tier.CurrentProvider).Items[200].Fields[
                                   "DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) !=
                               (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked;
                    break;
                }
                case "AUTOQUIETCOUNTDOWN_T9K":
                {
                    // The delegate tier is asked first. If it disables the countdown, the
                    // modulation check is skipped.
                    retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    if (!retValue)
                    {
                        break;
                    }
                    // When the delegate allows it, the countdown is still disabled for P25 trunked
                    // profiles.
                    retValue = ((IPartitionReader) tier.CurrentProvider).Items[200].Fields[
                                   "DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) !=
                               (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked;
                    break;
                }
                case "HOOKSWITCHMONITOR_T9K":
                {
                    // Needs a mobile tier and a non-trunked profile. & evaluates the field read
                    // even on portable tiers.
                    retValue = CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) &
                               ((IPartitionReader) tier.CurrentProvider).Items[200].Fields[
                                   "DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) !=
                               (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked;
                    break;
                }
                case "HOOKSWITCHMONITOROVERRIDES_T9K":
                {
                    // Same order as the auto-quiet countdown: the delegate first, then the
                    // mobile-tier and trunking tests.
                    retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    if (!retValue)
                    {
                        break;
                    }
                    retValue = CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) &
                               ((IPartitionReader) tier.CurrentProvider).Items[200].Fields[
                                   "DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) !=
                               (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked;
                    break;
                }
                case "NOISEBLANKER_T9K":
                {
                    // The noise blanker rule is delegated and receives the provider rather than
                    // the tier.
                    retValue = TierSupport.gobjLocalTier.Channels.GetNoiseBlankerEnabledState(tier.CurrentProvider, recordNumber);
                    break;
                }
                case "DSDBM_GROUP_EDITABLE_SCAN_GROUP":
                {
                    // The editable scan group is allowed only for conventional-only scan.
                    retValue = ((IPartitionReader)torso).get_Field("ScanType_t9k").get_ValueLong(recordNumber) == (long)ScanType_t9k.ScanType_t9k_ConventionalOnly;
                    break;
                }
                case "DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE":
                case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE":
                case "DSDBM_NETWORK_APCO_STATUS_REQUEST_TX_ENABLE":
                case "DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE":
                case "DSDBM_NETWORK_APCO_ACK_GROUP_TSBKS":
                {
                    // The admin transmit options depend on one global switch read at record 1, not
                    // on recordNumber.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_APCO_ADVANCED_ADMIN_SERVICE").get_ValueLong(1) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_PRIORITY_1CHANNEL_ZONE_ID":
                {
                    // Priority 1 zone: PriorityScan in item 16 is priority 1 set or selected, and
                    // the group type is conventional.
                    retValue = (((IPartitionReader)torso).Items[16].Fields["PriorityScan"].get_ValueLong(recordNumber) == (long)CpcvsgmPrioritySetting.cpcvsgmPrioritySetting_priority1Set | ((IPartitionReader)torso).Items[16].Fields["PriorityScan"].get_ValueLong(recordNumber) == (long)CpcvsgmPrioritySetting.cpcvsgmPrioritySetting_priority1Selected)
                        & ((IPartitionReader)torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) == (long)GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }
                case "DSDBM_PRIORITY_2CHANNEL_ZONE_ID":
                {
                    // Priority 2 zone uses the dual-priority field with the same shape of test.
                    retValue = (((IPartitionReader)torso).get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) == (long)DualPriorityScan_t9k.DualPriorityScan_t9k_DualPriority2Set | ((IPartitionReader)torso).get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) == (long)DualPriorityScan_t9k.DualPriorityScan_t9k_DualPriority2Selected)
                        & ((IPartitionReader)torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) == (long)GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }
                case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL":
                case "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE":
                {
                    // The key label and key selection are disabled only under fixed encryption;
                    // every other mode enables them.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_APCO_ENCRYPT_MODE").get_ValueLong(recordNumber)!= (long)psapcv_apcoEncryptMode_t.psapcv_apcoEncryptMode_fixedEncryption;
                    break;
                }
                case "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE":
                {
                    // The patch encryption mode and label rules are owned by the PatchKeys helper.
                    retValue = TierSupport.gobjLocalTier.PatchKeys.GetDynamicPatchKeysEnabledState(tier, recordNumber);
                    break;
                }
                case "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE":
                {
                    retValue = TierSupport.gobjLocalTier.PatchKeys.GetSuperGroupPatchKeysEnabledState(tier, recordNumber);
                    break;
                }
                case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL":
                {
                    retValue = TierSupport.gobjLocalTier.PatchKeys.GetDynamicPatchKeyLabelEnabledState(tier, recordNumber);
                    break;
                }
                case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL":
                {
                    retValue = TierSupport.gobjLocalTier.PatchKeys.GetSuperGroupPatchKeyLabelEnabledState(tier, recordNumber);
                    break;
                }
                case "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL":
                {
                    // Without any encryption keys the individual-call label is disabled outright.
                    if (TierSupport.gobjLocalTier.Encryption.EncryptionKeysExist(tier.CurrentProvider))
                    {
                        // With keys, the label is editable only when the individual-call "use
                        // profile setting" flag is disabled, meaning a separate key is picked.
                        return ((IPartitionReader) torso).Items[200].Fields["DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING"].get_ValueLong(recordNumber) ==
                               (long) dsdbm_enable_t.dsdbm_enable_disabled;
                    }

                    return false;
                }
                case "DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING":
                case "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION":
                case "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION":
                {
                    // These three options need only that some encryption key exists.
                    return TierSupport.gobjLocalTier.Encryption.EncryptionKeysExist(tier.CurrentProvider);
                }
                case "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF":
                {
                    if (TierSupport.gobjLocalTier.Encryption.EncryptionKeysExist(tier.CurrentProvider))
                    {
                        // With keys present, applying proper key detection when encryption is off
                        // also requires proper key detection to be enabled for the record.
                        return TierSupport.gobjLocalTier.Encryption.IsProperKeyDetectEnabled(tier.CurrentProvider, recordNumber);
                    }

                    return false;
                }
                case "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL":
                {
                    if (TierSupport.gobjLocalTier.ChannelProfile.CanSelectGpsEncryptionKey(tier.CurrentProvider, recordNumber))
                    {
                        // Uses the typed Torso() accessor, indexed by recordNumber, instead of
                        // field-name lookup. The label is editable only when GPS does not reuse
                        // the data setting.
                        return torso.Torso().DSDBM_APCO_NETWORK[recordNumber].DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING ==
                               dsdbm_enable_t.dsdbm_enable_disabled;
                    }

                    return false;
                }
                case "DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING":
                {
                    // GPS data encryption availability is delegated to the Encryption helper.
                    return TierSupport.gobjLocalTier.Encryption.IsGpsDataEncryptionAvailable(tier.CurrentProvider, recordNumber);
                }
                case "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING":
                {
                    // The user-data "use voice setting" flag is enabled exactly when user-data
                    // encryption is available.
                    return TierSupport.gobjLocalTier.Encryption.GetUserDataEncryptEnabledState(tier.CurrentProvider, recordNumber);
                }
                case "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE":
                {
                    if (TierSupport.gobjLocalTier.Encryption.GetUserDataEncryptEnabledState(tier.CurrentProvider, recordNumber))
                    {
                        // When user-data encryption is available, its mode is editable only if the
                        // data does not reuse the voice setting.
                        return torso.Torso().DSDBM_APCO_NETWORK[recordNumber].DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING ==
                               dsdbm_enable_t.dsdbm_enable_disabled;
                    }

                    return false;
                }
                case "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE":
                case "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL":
                {
                    if (TierSupport.gobjLocalTier.Encryption.GetUserDataEncryptEnabledState(tier.CurrentProvider, recordNumber))
                    {
                        // The user-data key and label follow the same rule as the profile key:
                        // editable unless the mode is fixed encryption.
                        return torso.Torso().DSDBM_APCO_NETWORK[recordNumber].DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE !=
                               psapcv_apcoEncryptMode_t.psapcv_apcoEncryptMode_fixedEncryption;
                    }

                    return false;
                }
                case "DSDBM_NETWORK_APCO_ENCRYPT_MODE":
                {
                    // The encryption mode needs keys and requires that talkgroup encryption is not
                    // used.
                    if (TierSupport.gobjLocalTier.Encryption.EncryptionKeysExist(tier.CurrentProvider))
                    {
                        return torso.Torso().DSDBM_APCO_NETWORK[recordNumber].DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION ==
                               dsdbm_enable_t.dsdbm_enable_disabled;
                    }

                    return false;
                }
                case "DATACCDIPORT":
                {
                    // The CCDI port follows the global CCDI flag at record 1.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_DATA_CCDI_ENABLED").get_ValueLong(1) ==(long)dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID":
                case "ScanDefaultTxChannel_t9k":
                {
                    // The preset transmit channel zone is editable only when the default transmit
                    // channel value is 0 and the group type is conventional.
                    retValue = ((IPartitionReader)torso).get_Field("ScanDefaultTxChannel_t9k").get_ValueLong(recordNumber) == 0 & ((IPartitionReader)torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) == (long)GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }
                case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM":
                {
                    // The digital preamble option applies only to vote-scan groups. Even then it
                    // needs every member channel found in the channel table to be digital, as
                    // checked by IsCurrentScanGroupMembersDigital.
                    if (((IPartitionReader) tier.CurrentProvider).get_Field("GroupType_t9k").get_ValueLong(recordNumber) ==
                        (long) GroupType_t9k.GroupType_t9k_VoteScan)
                    {
                        retValue = IsCurrentScanGroupMembersDigital(tier, recordNumber);
                    }
                    else
                    {
                        retValue = false;
                    }
                    break;
                }
                case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH":
                {
                    // The preamble length field needs a vote-scan group whose preamble option is
                    // set to "specify length".
                    retValue = ((IPartitionReader) tier.CurrentProvider).get_Field("GroupType_t9k").get_ValueLong(
                                   recordNumber) == (long) GroupType_t9k.GroupType_t9k_VoteScan &
                               ((IPartitionReader) tier.CurrentProvider).get_Field(
                                   "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").get_ValueLong(recordNumber) ==
                               (long) dsdbm_group_vote_digital_preamble_t.dsdbm_group_vote_digital_preamble_specify_length;
                    break;
                }
                case "DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING":
                {
                    // Interference monitoring is shown for vote-scan groups only.
                    retValue = ((IPartitionReader)tier.CurrentProvider).get_Field("GroupType_t9k").get_ValueLong(recordNumber) == (long)GroupType_t9k.GroupType_t9k_VoteScan;
                    break;
                }

                case "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX":
                case "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX":
                case "DSDBM_APCO_TRUNKED_SITE_LIST_ID":
                case "DSDBM_APCO_TRUNKED_CHANNEL_LABEL":
                case "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI":
                case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI":
                case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI":
                case "DSDBM_ANTI_CLONING_ENABLED":
                case "DSDBM_APCO_TRUNKED_SITE_ALIAS":
                case "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX":
                case "DSDBM_APCO_TRUNKED_POWER_LEVEL":
                case "DSDBM_APCO_TRUNKED_MODULATION_TYPE":
                case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE":
                case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL":
                case "DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL":
                case "DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD":
                case "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH":
                case "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME":
                case "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT":
                case "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME":
                case "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME":
                case "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER":
                case "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING":
                case "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID":
                case "DSDBM_NETWORK_APCO_PHONE_CALL":
                case "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE":
                case "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH":
                case "DSDBM_APCO_TRUNKED_HUNT_PERIOD":
                case "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD":
                case "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME":
                case "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD":
                case "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD":
                case "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC":
                case "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID":
                {
                    // All of these trunked settings share one gate, using the overload without a
                    // record number.
                    retValue = TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                    break;
                }
                case "TRKCONTROLCHANNELS9000":
                {
                    // Returns directly: a control channel list member is locked while a protected
                    // trunk network uses it.
                    return !TierSupport.gobjLocalTier.ControlChannelLists.IsListMemberUsedByProtectedTrunkNetwork(tier, recordNumber);
                }
                case "DSDBM_APCO_CC_VFIELD_LABEL":
                {
                    retValue = TierSupport.gobjLocalTier.ControlChannelLists.GetControlChannelLabelEnabled(tier, recordNumber);
                    break;
                }
                case "DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK":
                {
                    // Going into fallback needs a valid trunking key and the global
                    // infrastructure-failsoft option turned off. The failsoft option lives in item
                    // 210, record 1.
                    retValue = TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false) &
                               ((IPartitionReader)tier.CurrentProvider).Items[210].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_disabled;
                    break;
                }

                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                case "DSDBM_NETWORK_CALLID_SET_ID":
                {
                    // Talkgroup and call-id sets are restricted only for P25 trunked profiles.
                    if (((IPartitionReader)tier.CurrentProvider).Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) == (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked)
                    {
                        // The home system id and WACN are read as strings and passed on to the
                        // messenger's key check.
                        networkId = ((IPartitionReader)tier.CurrentProvider).Items[230].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(recordNumber);
                        wacnId = ((IPartitionReader)tier.CurrentProvider).Items[230].Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(recordNumber);
                        trunkingKeyType = (dsdbm_trunkingKey_t)((IPartitionReader)tier.CurrentProvider).Items[230].Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(recordNumber);
                        
                        if( trunkingKeyType == dsdbm_trunkingKey_t.dsdbm_trunkingKey_authPlugin)
                        {
                            // For auth-plugin keys, the sets are enabled only if the messenger
                            // reports a valid key for this system, WACN and key type.
                            retValue = tier.Messenger.IsValidTrunkingKeyConnected(networkId, wacnId, (int)trunkingKeyType);
                        }
                        else
                        {
                            // Leave enabled if Anti-Cloning is not enabled, or is enabled and a valid key is connected
                            if( ((IPartitionReader)tier.CurrentProvider).Items[230].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled &
                                !tier.Messenger.IsValidTrunkingKeyConnected(networkId, wacnId))
                            {
                                // Otherwise retValue keeps its initial true, and is cleared only
                                // when anti-cloning is on and no valid key is connected.
                                retValue = false;
                            } 
                        }
                    }
                    else
                    {
                        // Non-trunked profiles always leave these sets enabled.
                        retValue = true;
                    }
                    break;
                }
                case "DSDBM_NETWORK_STATUSID_SET_ID":
                case "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE":
                case "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE":
                case "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE":
                case "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE":
                case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE":
                case "DSDBM_NETWORK_INHIBIT_RX_ENABLE":
                case "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE":
                {
                    // These receive/transmit options and the status set are always enabled on this
                    // tier, whatever the delegate tier would say.
                    return true;
                }

                case "MUTEONFFSKRECEIVING":
                case "DATALEADINDELAY":
                case "DATALEADOUTDELAY":
                case "DSDBM_DATA_APCO_CAI_CCDI_TYPE":
                case "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX":
                case "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING":
                case "DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY":
                case "DATAIGNOREESC":
                {
                    // Item 9 holds the global data options, read at record 1.
                    IdbItem diagItem = ((IPartitionReader)tier.CurrentProvider).Items[9];
                    // Both data options and CCDI must be on. & evaluates both reads.
                    if ((diagItem.Fields["DataOptionsEnabled"].get_ValueLong(1) == (long)dsdbm_DiagnosticControl_t.Enable) &
                        (diagItem.Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_enabled))
                    {
                        retValue = true;
                    }
                    else
                    {
                        retValue = false;
                    }
                    break;
                }
                case "DATAIGNORESUBAUD":
                case "DSDBM_DATA_FFSK_BAUD_RATE":
                {
                    // Same global gate as the previous group, but the delegate tier gives the
                    // final answer once the gate passes.
                    IdbItem diagItem = ((IPartitionReader)tier.CurrentProvider).Items[9];
                    if ((diagItem.Fields["DataOptionsEnabled"].get_ValueLong(1) == (long)dsdbm_DiagnosticControl_t.Enable) &
                        (diagItem.Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_enabled))
                    {
                        retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }
                    else
                    {
                        retValue = false;
                    }
                    break;
                }

                case "DATAPOWERUPSTATE":
                case "CCDIPROGRESSMESSAGEENABLED":
                case "DATAOPTIONSENABLED":
                case "DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE":
                {
                    // These data fields follow the Data helper's CCDI test, which takes only the
                    // provider.
                    retValue = TierSupport.gobjLocalTier.Data.IsCcdiEnabled(tier.CurrentProvider);
                    break;
                }
                case "DSDBM_UI_PROTECTIVE_POWER_DOWN":
                {
                    // Protective power down applies to portable tiers only.
                    retValue = CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName);
                    break;
                }
                
                case "DSDBM_CHANNEL_APCO_RX_NAC_HEX":
                case "DSDBM_CHANNEL_APCO_TX_NAC_HEX":
                case "RXFREQ_T9K":
                case "TXFREQ_T9K":
                case "TXSIGNALLING_T9K":
                case "RXSIGNALLING_T9K":
                case "CHANNELBANDWIDTH_T9K":
                case "DSDBM_CHANNEL_TALKGROUP_ID":                
                case "DSDBM_CHANNEL_APCO_MODULATOR_TYPE":
                case "RXBUSYDETECT_T9K":
                case "HIDDENCHANNEL":
                case "CHANNELRTAPERMIT":
                case "DCSTXPOLARITY":
                case "DCSRXPOLARITY":
                case "DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL":
                case "T99INDIVIDUALCALLRECEIVE_T9K":
                case "T99GROUPCALLRECEIVE_T9K":
                case "T99ALLCALLRECEIVE_T9K":
                case "DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY":
                case "DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY":
                {
                    // These channel fields depend on the profile type, and the Channels helper
                    // receives the uiid to tell them apart.
                    retValue = TierSupport.gobjLocalTier.Channels.GetEnabledStateForProfileTypeDependendField(uiid, tier, recordNumber);
                    break;
                }
                case "TXPOWER_T9K":
                {
                    retValue = TierSupport.gobjLocalTier.Channels.GetTxPowerEnabledState(tier, recordNumber);
                    break;
                }
                case "TXINHIBIT_T9K":
                {
                    retValue = TierSupport.gobjLocalTier.Channels.GetTxInhibitEnabledState(tier, recordNumber);
                    break;
                }
                case "IOPCTS":
                case "IOPRTS":
                {
                    if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName))
                    {
                        retValue = false; //Handheld unit do not incorporate these pins in their design and are considered not applicable.  
                    }
                    else
                    {
                        // On mobile tiers, the CTS/RTS pins are enabled if the PPP serial port is
                        // on or global CCDI is enabled.
                        retValue = TierSupport.gobjLocalTier.Ppp.IsPppSerialPortEnabled(tier.CurrentProvider) | ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_DATA_CCDI_ENABLED").get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                    }

                    break;
                }
                case "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE":
                {
                    // Always enabled on this tier.
                    retValue = true;
                    break;
                }
                case "NUISANCEDELETEPRIORITY2CHANNELS":
                {
                    // Nuisance delete for priority 2 uses the same test as the priority 2 channel:
                    // dual priority 2 set or selected, in a conventional group.
                    retValue = (((IPartitionReader)torso).get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) == (long)DualPriorityScan_t9k.DualPriorityScan_t9k_DualPriority2Set | ((IPartitionReader)torso).get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) == (long)DualPriorityScan_t9k.DualPriorityScan_t9k_DualPriority2Selected)
                        & ((IPartitionReader)torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) == (long)GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }
                case "PRIORITY1CHANNEL_T9K":
                {
                    // Priority 1 channel: PriorityScan_t9k is priority 1 set or selected, and the
                    // group type is conventional.
                    retValue = (((IPartitionReader) torso).get_Field("PriorityScan_t9k").get_ValueLong(recordNumber) ==
                                (long) PriorityScan_t9k.PriorityScan_t9k_Priority1Set |
                                ((IPartitionReader) torso).get_Field("PriorityScan_t9k").get_ValueLong(recordNumber) ==
                                (long) PriorityScan_t9k.PriorityScan_t9k_Priority1Selected)
                               & ((IPartitionReader) torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) ==
                               (long) GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }
                case "PRIORITY2CHANNEL_T9K":
                {
                    // Identical to the nuisance-delete priority 2 rule.
                    retValue = (((IPartitionReader) torso).get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) ==
                                (long) DualPriorityScan_t9k.DualPriorityScan_t9k_DualPriority2Set |
                                ((IPartitionReader) torso).get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) ==
                                (long) DualPriorityScan_t9k.DualPriorityScan_t9k_DualPriority2Selected)
                               & ((IPartitionReader) torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) ==
                               (long) GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }

                case "NUISANCEDELETEPRIORITY1CHANNELS":
                {
                    // Identical to the priority 1 channel rule.
                    retValue = (((IPartitionReader) torso).get_Field("PriorityScan_t9k").get_ValueLong(recordNumber) ==
                                (long) PriorityScan_t9k.PriorityScan_t9k_Priority1Set |
                                ((IPartitionReader) torso).get_Field("PriorityScan_t9k").get_ValueLong(recordNumber) ==
                                (long) PriorityScan_t9k.PriorityScan_t9k_Priority1Selected)
                               & ((IPartitionReader) torso).get_Field("GroupType_t9k").get_ValueLong(recordNumber) ==
                               (long) GroupType_t9k.GroupType_t9k_ConventionalGroups;
                    break;
                }
                case "DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1":
                case "DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2":
                case "DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3":
                case "DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4":
                case "DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT":
                case "DSDBM_APCO_OTAR_KMF_UDP_PORT":
                case "DSDBM_APCO_OTAR_KMF_REGISTRATION":
                case "DSDBM_APCO_OTAR_KMF_DEREGISTRATION":
                case "DSDBM_APCO_OTAR_KIND3_RSP_TIMER":
                case "DSDBM_APCO_OTAR_KIND3_RETRY_COUNT":
                case "DSDBM_APCO_OTAR_INACTIVITY_TIMER":
                {
                    // All OTAR network settings are gated by the DLI flag in item 233 at
                    // recordNumber.
                    retValue = ((IPartitionReader)torso).Items[233].Fields["DSDBM_APCO_OTAR_DLI"].get_ValueLong(recordNumber)
                               == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_NETWORK_PACKET_DATA_SERVICES":
                {
                    // Packet data is allowed on non-trunked profiles, or on trunked ones with a
                    // valid key. The | evaluates the key check in both cases.
                    retValue = !(TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber)) | 
                                TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                    break;
                }
                case "DSDBM_NETWORK_PACKET_DATA_LINK_ROAMING":
                {
                    // Roaming needs all three: trunked, packet data on, and a valid trunking key.
                    retValue = TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber) &
                        TierSupport.gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(tier.CurrentProvider, recordNumber) &
                             TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                    break;
                }
                case "DSDBM_NETWORK_APCO_DATA_SCAN_PREAMBLE_DURATION":
                case "DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE":
                case "DSDBM_NETWORK_ALLOW_REMOTE_ICMP_ECHO":
                case "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID":
                case "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY":
                {
                    // These data options require packet data services on the record.
                    retValue = TierSupport.gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(tier.CurrentProvider, recordNumber);
                    break;
                }
                case "DSDBM_NETWORK_APCO_DATA_CAI_REGISTRATION":
                {
                    IdbItem idb = ((IPartitionReader)torso).Items[200];
                    // CAI registration also needs the FNE data mode set to first party.
                    retValue= TierSupport.gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(tier.CurrentProvider, recordNumber) &
                        idb.Fields["DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE"].get_ValueLong(recordNumber) == (long)dsdbm_Party_t.dsdbm_first_party;
                    break;
                }
                case "DSDBM_NETWORK_SNDCP_VERSION":
                case "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME":
                case "DSDBM_APCO_TRUNKED_DATA_FSSP_TIMER":
                case "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION":
                {
                    // SNDCP and allocation settings need packet data and a valid trunking key.
                    retValue = TierSupport.gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(tier.CurrentProvider, recordNumber) &
                               TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                    break;
                }
                case "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1":
                case "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2":
                case "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3":
                case "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4":
                {
                    
                    IdbItem idb = ((IPartitionReader)torso).Items[200];

                    // The manual IP octets need manual allocation, packet data on, and either a
                    // non-trunked profile or a valid key.
                    retValue = idb.Fields["DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION"].get_ValueLong(recordNumber) == (long)cpcvnw_suCaiIpAddressAllocation_t.cpcvnw_suCaiIpAddressAllocation_manual & 
                               TierSupport.gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(tier.CurrentProvider, recordNumber) &
                               (!(TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber)) |
                               TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false));

                    break;
                }
    
                case "T99TONEA_T9K":
                case "T99TONEB_T9K":
                case "T99TONEC_T9K":
                case "T99TONED_T9K":
                case "T99CUSTOMTONEA_T9K":
                case "T99CUSTOMTONEB_T9K":
                case "T99CUSTOMTONEC_T9K":
                case "T99CUSTOMTONED_T9K":
                case "T99TONEA2_T9K":
                case "T99TONEB2_T9K":
                case "T99TONEC2_T9K":
                case "T99TONED2_T9K":
                case "T99CUSTOMTONEA2_T9K":
                case "T99CUSTOMTONEB2_T9K":
                case "T99CUSTOMTONEC2_T9K":
                case "T99CUSTOMTONED2_T9K":
                case "T99TONEA3_T9K":
                case "T99TONEB3_T9K":
                case "T99TONEC3_T9K":
                case "T99TONED3_T9K":
                case "T99CUSTOMTONEA3_T9K":
                case "T99CUSTOMTONEB3_T9K":
                case "T99CUSTOMTONEC3_T9K":
                case "T99CUSTOMTONED3_T9K":
                case "T99TONEA4_T9K":
                case "T99TONEB4_T9K":
                case "T99TONEC4_T9K":
                case "T99TONED4_T9K":
                case "T99CUSTOMTONEA4_T9K":
                case "T99CUSTOMTONEB4_T9K":
                case "T99CUSTOMTONEC4_T9K":
                case "T99CUSTOMTONED4_T9K":
                case "T99MINALLCALLTONEPERIOD_T9K":
                case "T99MAXALLCALLTONEPERIOD_T9K":
                case "T99MINFIRSTTONEPERIOD_T9K":
                case "T99MAXFIRSTTONEPERIOD_T9K":
                case "T99MINGAPPERIOD_T9K":
                case "T99MAXGAPPERIOD_T9K":
                case "T99MINSECONDTONEPERIOD_T9K":
                case "T99MAXSECONDTONEPERIOD_T9K":
                case "T99TABLEFORMAT_T9K":
                case "T99CUSTOM_T9K":
                {
                    // The delegate tier's answer is taken first.
                    retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    // The answer is then narrowed to records whose item 21 signalling type is
                    // tone. Both checks are always evaluated.
                    retValue &= ((IPartitionReader)torso).Items[21].Fields["SignallingType"].get_ValueLong(recordNumber) == (long)cpcvnw_networkType_t.cpcvnw_networkType_tone;
                    break;
                }
                case "MONITORCALLRECEIVED_T9K":
                {
                    // The delegate is asked before the signalling type is read.
                    retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    signallingType = TierSupport.gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNumber);
                    // A disabled answer from the delegate is final.
                    if(!retValue)
                    {
                        break;
                    }

                    // Otherwise the field is enabled only for tone or tone-and-DTMF signalling.
                    retValue = signallingType == cpcvnw_networkType_t.cpcvnw_networkType_tone || signallingType ==cpcvnw_networkType_t.cpcvnw_networkType_toneAndDtmfSignalling;
                    break;
                }
                case "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED":
                {
                    // Network call dialling needs tone-tone signalling, and either analog
                    // modulation or APCO with dual transmit set to analog.
                    retValue = ((IPartitionReader)torso).Items[21].Fields["SignallingType"].get_ValueLong(recordNumber) == (long)cpcvnw_networkType_t.cpcvnw_networkType_ToneToneSignalling &
                        ( ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) ==  (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_analog |
                        (   ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) ==  (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_apco &
                            ((IPartitionReader)torso).get_Field("DSDBM_APCO_DUAL_TX_MODE").get_ValueLong(recordNumber) ==  (long)dsdbm_dual_tx_mode_t.dsdbm_dual_tx_mode_analog
                        )
                        );
                    if(!retValue)
                    {
                      ((IPartitionReader)torso).Items[64].Fields["DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED"].set_ValueLong(recordNumber, 0);
                    }
                    break;
                }
                case "MULTISYSTEMSCANENABLE":
                {
                    // Multi-system scan is enabled only when the item 16 scan type holds the
                    // literal value 3.
                    retValue = ((IPartitionReader)torso).Items[16].Fields["Scantype"].get_ValueLong(recordNumber) == 3;
                    break;
                }
                case "DSDBM_MDC1200_STUN_SEQUENCE_HEX":
                {
                    // The stun sequence follows the inhibit receive option; the revive sequence
                    // below follows uninhibit.
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_INHIBIT_RX_ENABLE").get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_MDC1200_REVIVE_SEQUENCE_HEX":
                {
                    retValue = ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_UNINHIBIT_RX_ENABLE").get_ValueLong(recordNumber) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY":
                {
                    // The GPS data identity applies only to analog modulation.
                    retValue = ((IPartitionReader)torso).Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) == (long)cpapcv_networkModulationType_t.cpapcv_networkModulationType_analog;
                    break;
                }
                case "DSDBM_VIRTUAL_CALL_ID":
                case "DSDBM_VIRTUAL_CALLID_LABEL":
                {
                    // The current call list set is read at record 1. Its entries are locked while
                    // a protected trunk network uses that list.
                    retValue = !TierSupport.gobjLocalTier.CallLists.IsListUsedByProtectedTrunkNetwork(tier, ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1));
                    break;
                }
                case "DSDBM_APCO_VIRTUAL_RFSS_ID_HEX":
                case "DSDBM_APCO_VIRTUAL_SITE_ID":
                case "DSDBM_APCO_VIRTUAL_SITE_ID_HEX":
                case "DSDBM_APCO_VIRTUAL_SITEID_LABEL":
                case "DSDBM_APCO_VIRTUAL_SITE_PREFERENCES":
                {
                    // Site list entries use the same lock, based on the current site list set.
                    retValue = !TierSupport.gobjLocalTier.SiteLists.IsListUsedByProtectedTrunkNetwork(tier, ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1));
                    break;
                }
                case "DSDBM_VIRTUAL_TALKGROUP_ID":
                case "DSDBM_VIRTUAL_TALKGROUP_ID_HEX":
                case "DSDBM_VIRTUAL_TALKGROUP_LABEL":
                case "DSDBM_VIRTUAL_TG_ENCRYPTION_MODE":
                case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY":
                case "DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE":
                {
                    // Talkgroup entries are locked by the talkgroup member set id read from item
                    // 1200, record 1.
                    retValue = !TierSupport.gobjLocalTier.TalkGroups.IsListUsedByProtectedTrunkNetwork(tier, ((IPartitionReader)tier.CurrentProvider).Items[1200].Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(1));
                    break;
                }
                case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE":
                case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL":
                {
                    retValue = !TierSupport.gobjLocalTier.TalkGroups.IsListUsedByProtectedTrunkNetwork(tier, ((IPartitionReader)tier.CurrentProvider).Items[1200].Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(1));
                    // The failsoft zone and channel additionally need infrastructure failsoft
                    // disabled.
                    retValue &= ((IPartitionReader)tier.CurrentProvider).Items[210].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_disabled;
                    break;
                }
                case "DSDBM_VIRTUAL_TG_RX_FREQ_UI":
                case "DSDBM_VIRTUAL_TG_TX_FREQ_UI":
                {
                    retValue = !TierSupport.gobjLocalTier.TalkGroups.IsListUsedByProtectedTrunkNetwork(tier, ((IPartitionReader)tier.CurrentProvider).Items[1200].Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(1));
                    // The failsoft frequencies need the opposite: infrastructure failsoft enabled.
                    // So each pair is exclusive of the other.
                    retValue &= ((IPartitionReader)tier.CurrentProvider).Items[210].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == (long)dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE":
                {
                    // The -1 argument is passed unchanged to the ChannelProfile helper.
                    retValue = TierSupport.gobjLocalTier.ChannelProfile.GetDynamicAliasEnableEnabledState(tier, recordNumber, -1);
                    break;
                }
                case "COVERTMICFITTED_T9K":
                {
                    // The covert mic is enabled if at least one network has emergency enabled.
                    retValue = TierSupport.gobjLocalTier.Emergency.NumberOfNetworksEmergencyEnabled(tier) > 0;
                    break;
                }
                case "DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED":
                {
                    // Manual response needs emergency on for the record, tested with the literal
                    // 1.
                    retValue = ((IPartitionReader)torso).get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1;
                    if (!retValue)
                    {
                        break;
                    }
                    // It also needs a P25 conventional or repeater network, or a dual network with
                    // digital transmit.
                    retValue = TierSupport.gobjLocalTier.Emergency.IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(tier, recordNumber);
                    break;
                }
                case "DSDBM_MANUAL_RESPONSE_ALERT_TIMER":
                {
                    // FindLong(1) searches all records of the item 21 field for value 1. The alert
                    // timer is enabled unless the lookup returns -1.
                    retValue = ((IPartitionReader)torso).Items[21].Fields["DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"].FindLong(1) != -1;
                    break;
                }
                case "DSDBM_APCO_MENU_STRING":
                {
                    // Always disabled on this tier.
                    retValue = false;
                    break;
                }
                case "DSDBM_PROCEED_TO_TALK_TONE_ENABLED":
                {
                    // The proceed-to-talk tone is unavailable only for P25 repeater modulation.
                    retValue = ((IPartitionReader)tier.CurrentProvider).Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) != (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25repeater;
                    break;
                }
                case "DSDBM_EMERG_POST_EMERG_ACTION":
                {
                    retValue = TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(tier.CurrentProvider, recordNumber);
                    break;
                }
                case "DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT":
                {  
                    // The timeout switch needs emergency enabled and the post-emergency action set
                    // to cancel on PTT. The action is read from item 53.
                    retValue = TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(tier.CurrentProvider, recordNumber) &&  ((IPartitionReader)torso).Items[53].Fields["DSDBM_EMERG_POST_EMERG_ACTION"].get_ValueLong(recordNumber) == (long) dsdbm_Emerg_post_action_t.dsdbm_emerg_post_action_cancel_ptt;
                    break;
                }
                case "DSDBM_EMERG_POST_EMERG_TIMEOUT":
                {
                    // Reuses the rule above by calling this method with the enable-timeout id;
                    // that id hits another case, so the recursion stops after one level. && skips
                    // the stored switch read when that rule fails.
                    retValue = GetEnabledStateByUIID(tier, delegateTier, "DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT", recordNumber) &&  ((IPartitionReader)torso).Items[53].Fields["DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT"].get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    break;
                }
                case "DSDBM_EMERG_POST_EMERG_SEND_CANCEL":
                {
                    // Sending a cancel applies only to emergency-enabled P25 trunked profiles.
                    retValue = TierSupport.gobjLocalTier.Emergency.IsEmergencyEnabled(tier.CurrentProvider, recordNumber) && ((IPartitionReader) torso).get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(recordNumber) == (long) cpapcv_networkModulationType_t.cpapcv_networkModulationType_p25trunked;
                    break;
                }

                case "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL":
                {
                    // Forcing internal options audio to a variable level is possible only while
                    // the PA speaker is off.
                    return (!TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider));
                }
                case "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME":
                {
                    // The unit monitor transmit time follows the unit monitor receive option.
                    return (TierSupport.gobjLocalTier.ChannelProfile.IsRadioUnitMonitorRxEnabled(tier.CurrentProvider, recordNumber));
                }
                case "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF":
                case "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME":
                {
                    // Both DCA timers follow the repeater network's DCA setting.
                    return (TierSupport.gobjLocalTier.RepeaterNetwork.IsDcaEnabled(tier.CurrentProvider, recordNumber));
                }

                case "GROUPSLEEPTIME_T9K":
                case "CAPTUREDCHANPRISAMPLETIME_T9K":
                case "BUSYPRIORITYSAMPLETIME_T9K":
                case "NONCAPTUREDCHANPRISAMPLETIME_T9K":
                case "SUBAUDSCANPRIORITY_T9K":
                {
                        // Multi-system-only scan disables these priority and sleep timings. Any
                        // other scan type leaves the decision to the delegate tier.
                        if (((IPartitionReader)tier.CurrentProvider).Items[16].Fields["ScanType"].get_ValueLong(recordNumber) == (long)ScanType_t9k.ScanType_t9k_MultiSystemOnly)
                                return false;
                        return (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber));
                }

                case "DSDBM_NETWORK_REPEATER_INTERVAL":
                case "DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER":
                case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI":
                case "REPEATERCHANNELS9000":
                {
                    // Repeater settings are never enabled on this tier.
                    return (false);
                }

                case "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX":
                {
                        // The alternate NAC needs the allow-alternate option, and then a valid
                        // trunking key.
                        if (TierSupport.gobjLocalTier.TrunkedNetwork.AllowAlternateNac(tier.CurrentProvider, recordNumber))
                            {
                                return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                            }   
                            else
                            {
                                return false;
                            }
                    
                }

                case "DATAIDENTITY":
                case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED":
                case "DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA":
                case "DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA":
                case "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS":
                case "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP":
                case "DSDBM_NETWORK_GPS_REPORTING_FORMAT":
                case "DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER":
                {
                    // All these GPS reporting fields follow the global reporting checkbox.
                    return TierSupport.gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(tier.CurrentProvider);
                }
                case "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT":
                case "DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT":
                case "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1":
                case "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2":
                case "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3":
                case "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4":
                {
                    // The NMEA-over-UDP fields need reporting on, and then NMEA over UDP enabled.
                    if (TierSupport.gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(tier.CurrentProvider))
                    {
                        return TierSupport.gobjLocalTier.GPS.IsNmeaOverUdpIpEnabled(tier.CurrentProvider);
                    }
                    else
                    {
                        return false;
                    }
                }
                case "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS":
                case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX":
                {
                    if (TierSupport.gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(tier.CurrentProvider))
                    {
                        // The destination address is used only when reporting is on and broadcast
                        // is off.
                        return !TierSupport.gobjLocalTier.GPS.IsLocationServicesBroadcastEnabled(tier.CurrentProvider);
                    }
                    return false;
                }
                case "GPSNETWORKSENDPOSONPTT":
                case "GPSNETWORKSENDPOSONEPTT1":
                case "GPSNETWORKSENDPOSONEPTT2":
                {
                    // Sending position on PTT needs GPS reporting for the profile and a
                    // non-trunked profile.
                    if (TierSupport.gobjLocalTier.ChannelProfile.IsGpsReportingEnabledForProfile(tier.CurrentProvider, recordNumber,TierSupport.gobjLocalTier.GPS))
                    {
                        return !TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber);
                    }
                    return false;
                }
                case "PTTGPSSUPPRESSIONTIME":
                {
                    // The suppression time adds the delegate tier's answer in front of the same
                    // profile tests. && stops at the first false.
                    if (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber) && TierSupport.gobjLocalTier.ChannelProfile.IsGpsReportingEnabledForProfile(tier.CurrentProvider, recordNumber, TierSupport.gobjLocalTier.GPS))
                    {
                        return !TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber);
                    }
                    return false;
                }
                
                case "DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS":
                {
                    // Editing trunked channels is possible only in multi-system-only scan, and
                    // then only when the programmable group flag is enabled.
                    if (((IPartitionReader)torso).get_Field("ScanType_t9k").get_ValueLong(recordNumber) == (long)ScanType_t9k.ScanType_t9k_MultiSystemOnly)
                    {
                        return ((IPartitionReader)torso).get_Field("DSDBM_PROG_GROUP_ENABLED").get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_enabled;
                    }
                    return false;                   
                }
                case "DSDBM_NETWORK_REPEAT_ON_NAC_HEX":
                {
                    // The repeat NAC is entered only when repeating on the channel's receive NAC
                    // is disabled.
                    return ((IPartitionReader)torso).get_Field("DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC").get_ValueLong(recordNumber) == (long) dsdbm_enable_t.dsdbm_enable_disabled;
                }
                case "DSDBM_VIRTUAL_KMF_PROFILE_ID":
                {
                    // Always enabled on this tier.
                    retValue = true;
                    break;
                }
                default:
                {
                    // Any id not listed above is answered entirely by the delegate tier.
                    retValue = delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    break;
                }
            }

            // Reached by every case that ends in break; cases that return never get here.
            return retValue;
        }

        /// <summary>
        /// Returns true when every member of the current scan group whose channel is found has the
        /// digital modulation type. A member with no matching conventional channel is skipped.
        /// Returns false when the group lookup finds no members.
        /// </summary>
        public static bool IsCurrentScanGroupMembersDigital(Itier objTier, int lngRecordNr)
        {
            // The modulation value that counts as digital; a member's network must hold exactly
            // this value.
            int cpcvnw_networkType_t_digital = 0;
            int[] arrGroupMemberNrs = null;
            int[,] twoDimArrGroupMembers = null;
            int intCurrentGroupNumber = 0;
            int intIdx = 0;
            int intChannelNr = 0;
            int intNetworkId = 0;
            int[] LngLocations = null;
            int intConvChannelIdx = 0;

            //collections
            IdbItem ZoneGroupsGroupCollection = ((IPartitionReader)objTier.CurrentProvider).Items[18];
            // The conventional channel table, searched by zone id and channel number.
            IdbItem ChannelConventionalCollection = ((IPartitionReader)objTier.CurrentProvider).Items[1123];

            // The current group number is held at record 1 of the zone groups item.
            intCurrentGroupNumber = ZoneGroupsGroupCollection.Fields["GroupRecordNumber"].get_ValueLong(1);

            // FindMatchesLong fills arrGroupMemberNrs with the records of the groups item whose
            // GroupRecordNumber equals the current group. If there are none, the method returns
            // false.
            if (ZoneGroupsGroupCollection.FindMatchesLong("GroupRecordNumber", intCurrentGroupNumber, ref arrGroupMemberNrs))
            {
                // Row 0 holds each member's zone id and row 1 its channel number, one column per
                // found record.
                twoDimArrGroupMembers = new int[2, arrGroupMemberNrs.Length];

                // Create a two dimensional array of chZoneID and chNr members, based on the collection indexes found
                foreach (int intCurrGroupMemberNr in arrGroupMemberNrs)
                {
                    // intIdx counts the columns as the member records are visited in the order
                    // they were found.
                    twoDimArrGroupMembers[0, intIdx] = ZoneGroupsGroupCollection.Fields["DSDBM_GROUP_CHANNEL_ZONE_ID"].get_ValueLong(intCurrGroupMemberNr);
                    twoDimArrGroupMembers[1, intIdx] = ZoneGroupsGroupCollection.Fields["DSDBM_GROUP_CHANNEL_NR"].get_ValueLong(intCurrGroupMemberNr);
                    intIdx = intIdx + 1;
                }

                // Reset before the second pass; the for loop assigns it again anyway.
                intIdx = 0;

                //iterate through array, and find network type
                for (intIdx = 0; intIdx <= arrGroupMemberNrs.Length - 1; intIdx++)
                {
                    // A fresh array is passed by ref for each member, so FindMatchesLong can
                    // return that member's matches.
                    LngLocations = new int[1];

                    // Finds every conventional channel record in the member's zone. A zone with no
                    // channels leaves this member unchecked.
                    if (ChannelConventionalCollection.Fields["ZoneID"].FindMatchesLong(twoDimArrGroupMembers[0, intIdx], ref LngLocations))
                    {
                        // -1 means no channel with the member's number has been found yet in that
                        // zone.
                        intConvChannelIdx = -1;

                        foreach (int LngLocation in LngLocations)
                        {
                            // Example: member zone 2, channel 5. The zone matches records 10 and
                            // 11; if record 11 holds channel number 5, intConvChannelIdx becomes
                            // 11 and the search stops.
                            if (ChannelConventionalCollection.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(LngLocation) == twoDimArrGroupMembers[1, intIdx])
                            {
                                intConvChannelIdx = LngLocation;
                                break;
                            }
                        }

                        // A member with no matching channel number in its zone is skipped and does
                        // not affect the result.
                        if (intConvChannelIdx > -1)
                        {
                            // The channel's network id is used as the record number into item 200.
                            // Continuing the example, if record 11 holds 6, network record 6 is
                            // read.
                            intChannelNr = ChannelConventionalCollection.Fields["ChannelNetworkIdUI"].get_ValueLong(intConvChannelIdx);
                            // intNetworkId receives that network's modulation type.
                            intNetworkId = ((IPartitionReader)objTier.CurrentProvider).Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(intChannelNr);

                            // The first member whose network modulation differs from the digital
                            // value ends the search with false.
                            if (intNetworkId != cpcvnw_networkType_t_digital)
                                return false;
                        }
                    }
                }
            }
            else
                return false;

            // Reached when no checked member failed, including when no member's channel was found
            // at all.
            return true;
        }
    }
}
