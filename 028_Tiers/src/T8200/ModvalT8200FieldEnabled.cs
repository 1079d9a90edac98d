/*
 * Decides whether one settings field, named by a UI identifier, should be editable for a given
 * record of the tier's current configuration. A single switch on the upper-cased identifier routes
 * each field to its own rule. Some rules read enum values straight from the current data provider,
 * some ask feature helpers on the shared TierSupport.gobjLocalTier object, and the default hands
 * the decision to delegateTier's validator. Several rules chain the two, needing the delegate's
 * approval before applying a local condition. Cases that break instead of returning end in false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources;



namespace Tiers.T8200
{
    /// <summary>
    /// Keeps no state of its own. Everything it reads, and the few values it writes, belong to the
    /// tier passed in or to the shared local-tier helper object.
    /// </summary>
    internal static class modvalT8200FieldEnabled
    {

        /// <summary>
        /// Returns true when the field named by uiid should be enabled for recordNumber (one-based;
        /// default 1). tier supplies the data provider, tier info and its own validator;
        /// delegateTier's validator answers every identifier not listed here. The key-type cases
        /// below also write values into the provider, so this query is not always read-only. A null
        /// uiid throws at the upper-casing step, unless recordNumber is 0.
        /// </summary>
        public static bool GetEnabledStateByUIID(Types.Itier tier, Types.Itier delegateTier, string uiid, int recordNumber = 1)
        {
            // Stays 0 when the current-network field is absent, so every MPT network read below
            // that uses it then looks at index 0.
            int networkRecNo = 0;

            // Means show all properties no validation is applied.
            if (recordNumber == 0)
            {
                // This return comes before any field is read or uiid is touched. So no case below
                // ever runs with recordNumber 0, and a null uiid with record 0 yields false
                // without throwing.
                return false;
            }

            // Checking Exists first avoids indexing a field that may not be there. The network
            // number is read from record 1 of that partition and narrowed from long to int.
            if (tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_CURRENT_MPT_NETWORK_ID].Fields.Exists("DSDBM_CURRENT_MPT_NETWORK_ID"))
            {
                networkRecNo = (int)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_CURRENT_MPT_NETWORK_ID].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            }

            // Upper-casing makes the match case-insensitive, so "serialNumber" selects the
            // SERIALNUMBER case. Helpers and delegates still receive uiid in the caller's original
            // casing.
            switch (uiid.ToUpperInvariant())
            {

                // These identifiers are disabled unconditionally, whatever the data holds.
                case "SERIALNUMBER":
                case "TIER_T9K":
                case "DSDBM_CHASSIS_SERIAL_NUMBER":

                    {
                        return false;
                    }

                case "DSDBM_MPT_TL_MINS":
                case "DSDBM_MPT_TL_SECS":

                    {
                        // Get the current network direct record number. This will be the zero base record number of the record number of the network, the index for the array is one based.
                        Garteno.DataSchema.dsdbm_enable_t value = (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("DSDBM_MPT_BACKGROUND_HUNT").get_ValueLong(networkRecNo);

                        // Both time-limit fields follow the background-hunt setting of the current
                        // network record. Any value other than Enabled falls to the break and then
                        // to the final false.
                        if (value == Garteno.DataSchema.dsdbm_enable_t.Enabled)
                        {
                            return true;
                        }


                        break;
                    }

                case "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES":

                    {
                        // Vote-now is read at the current network record, not at recordNumber.
                        Garteno.DataSchema.dsdbm_voteNow_t value = (Garteno.DataSchema.dsdbm_voteNow_t)tier.CurrentProvider.Field("DSDBM_MPT_VOTE_NOW").get_ValueLong(networkRecNo);

                        // Any mode except VoteNowDisabled enables the sample count.
                        if (value != Garteno.DataSchema.dsdbm_voteNow_t.VoteNowDisabled)
                        {
                            return true;
                        }


                        break;
                    }


                case "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL":
                    {
                        // Unlike its MPT neighbours, this reads the idle-display setting at
                        // recordNumber rather than at networkRecNo. Only Programmable enables the
                        // field.
                        Garteno.DataSchema.dsdbm_proMidleDisplay_t value = (Garteno.DataSchema.dsdbm_proMidleDisplay_t)tier.CurrentProvider.Field("DSDBM_MPT_IDLE_DISPLAY").get_ValueLong(recordNumber);

                        if (value == Garteno.DataSchema.dsdbm_proMidleDisplay_t.Programmable)
                        {
                            return true;
                        }

                        break;
                    }

                case "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME":
                case "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME":
                    {
                        // The setting comes from the local tier's conversion helper, not from a
                        // direct field read. Every value except Disabled enables both time fields.
                        Garteno.DataSchema.dsdbm_displayLastDialledCall_t value = TierSupport.gobjLocalTier.ConvP25IdleDisplay.DisplayLastDialledCallSetting(tier.CurrentProvider);

                        if (value != Garteno.DataSchema.dsdbm_displayLastDialledCall_t.Disabled)
                        {
                            return true;
                        }

                        break;
                    }


                case "DSDBM_MPT_VOTE_NOW_MARGIN":
                    {

                        // The margin is enabled for every vote-now mode except VoteNowVoteAll.
                        // With VoteNowDisabled, for example, the sample count above is disabled
                        // while the margin stays enabled; with VoteNowVoteAll the margin is
                        // disabled and the sample count enabled.
                        if ((Garteno.DataSchema.dsdbm_voteNow_t)tier.CurrentProvider.Field("DSDBM_MPT_VOTE_NOW").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_voteNow_t.VoteNowVoteAll)
                        {
                            return true;
                        }

                        break;
                    }


                case "DSDBM_PRIMARY_ACTION":
                    {
                        // Enablement is decided entirely by the key-settings helper for this
                        // record.
                        return TierSupport.gobjLocalTier.KeySettings.PrimaryActionIsEnabled(tier.CurrentProvider, recordNumber);
                    }

                case "DSDBM_LONGPRESS_ACTION":

                    {
                        // The long-press action needs the primary action enabled first. When it is
                        // not, the long-press helper is never called and the break gives false.
                        if (TierSupport.gobjLocalTier.KeySettings.PrimaryActionIsEnabled(tier.CurrentProvider, recordNumber))
                        {
                            return TierSupport.gobjLocalTier.KeySettings.LongPressActionIsEnabled(tier.CurrentProvider, recordNumber);
                        }

                        break;
                    }

                case "DSDBM_PRIMARY_ACTION_PARAMETER_1":
                case "DSDBM_PRIMARY_ACTION_PARAMETER_2":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_1":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_2":
                    {
                        // uiid is passed through so one helper can tell the four primary and
                        // long-press parameter fields apart.
                        return TierSupport.gobjLocalTier.KeySettings.FunctionKeyParameterIsEnabled(tier.CurrentProvider, uiid, recordNumber);
                    }


                case "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION":
                case "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION":
                    {
                        // The tier's current control ID is captured and passed on, so the duration
                        // fields depend on which control is active, not on recordNumber.
                        int lastCurrentTierInfoControl = tier.CurrentTierInfo.CurrentControlID;

                        return TierSupport.gobjLocalTier.KeySettings.CustomLongPressDurationFieldsAvailable(tier.CurrentProvider, uiid, lastCurrentTierInfoControl);
                    }
                case "DSDBM_PRESET_CALL_LABEL":
                case "DSDBM_SELCALL_CHANNEL_CALL_ID":

                    {
                        // The preset helper gets the whole tier and no record number, so both
                        // fields share one answer per tier.
                        return TierSupport.gobjLocalTier.SelcallChannelPresets.GetEnabled(tier);
                    }
                case "DSDBM_CHANNEL_ANI_SEQUENCE":
                case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE":
                case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                    {
                        // The three channel sequence pointers share one helper, which receives
                        // uiid to pick the pointer in question.
                        return TierSupport.gobjLocalTier.Networks.GetChannelPointerEnabled(tier, uiid, recordNumber);
                    }

                case "DSDBM_MPT_GROUP_CALL_MIN_UI":
                    {
                        // The minimum and maximum group-call fields use separate helpers, so each
                        // can be enabled on its own.
                        return TierSupport.gobjLocalTier.RadioUnitId.GroupCallFieldsEnabled(tier.CurrentProvider, recordNumber);
                    }


                case "DSDBM_MPT_GROUP_CALL_MAX_UI":
                    {
                        return TierSupport.gobjLocalTier.RadioUnitId.ShouldGroupCallMaxBeEnabled(tier.CurrentProvider, recordNumber);
                    }


                case "DSDBM_MPT_GROUP_NUMBER":
                    {
                        // The group number is judged against the current network record, not
                        // recordNumber.
                        return TierSupport.gobjLocalTier.FleetIdentity.IsMptNumberEnabled(tier.CurrentProvider, networkRecNo);
                    }


                // MPT Fleet - Prime Emergency

                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    {
                        // The address number is enabled for every dialling scheme except M1327,
                        // read at the current network record.
                        return (Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_mptDialling_t.M1327;
                    }


                case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX":
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                    {
                        // Prefix and ident are enabled only while the address number is exactly 0.
                        // For example, address number 5 disables both, and 0 enables both.
                        return tier.CurrentProvider.Field("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").get_ValueLong(networkRecNo) == 0;
                    }


                case "DSDBM_MPT_HOME_ZONE":
                    {
                        // The home-zone field is enabled for any local-zone setting other than
                        // NotSet.
                        return (Garteno.DataSchema.dsdbm_missingHomeZone_t)tier.CurrentProvider.Field("DSDBM_MPT_LZ").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_missingHomeZone_t.NotSet;
                    }


                case "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER":
                    {

                        // Every branch of this inner switch returns, so control never reaches a
                        // break for this case.
                        Garteno.DataSchema.dsdbm_mptDialling_t mptDialing = (Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo);
                        switch (mptDialing)
                        {
                            case Garteno.DataSchema.dsdbm_mptDialling_t.M1327:
                            case Garteno.DataSchema.dsdbm_mptDialling_t.Nokia:
                                // M1327 and Nokia always disable the high group number, whatever
                                // the fleet type.
                                return false;

                            default:
                                {
                                    // For other schemes the field is enabled only when the fleet
                                    // group-number type is HighAndLow. For example, scheme X with
                                    // fleet type HighAndLow gives true, while any other fleet type
                                    // gives false.
                                    if ((Garteno.DataSchema.dsdbm_fleetType_t)tier.CurrentProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_fleetType_t.HighAndLow)
                                    {
                                        return false;
                                    }

                                    return true;
                                }

                        }
                    }

                case "DSDBM_MPT_NOISE_BLANKER":
                    {
                        // The same noise-blanker helper also answers NOISEBLANKER_T9K and
                        // DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED further down, so all three
                        // fields move together.
                        return TierSupport.gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(tier.CurrentProvider);
                    }

                // Any fields even pointer that are coming from recordset with "Items[64].RecordCount == 0" are disbaled 


                case "DTMFPRESETSEQUENCE": // Call Preset Sequence Pointer (read only field & available always)
                case "DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL": // Call Preset Sequence Label
                case "DTMFNETWORKPRESETCALLSEQUENCE": // Call Preset Sequence
                case "DTMFANISEQUENCE8200": // ANI Sequence
                case "DTMFEMERGENCYSEQUENCE": // Emergency Sequence
                case "DSDBM_DTMF_NETWORK_CALL_ID": // Call Preset Sequence Call Identity
                case "DSDBM_DTMF_ANI_ID": // ANI Sequence Identity
                case "DSDBM_DTMF_EMERGENCY_ID": // Emergency Sequence Identity

                    {
                        // Only the record count of the DTMF network partition matters. One or more
                        // records enable all eight fields, and recordNumber is not consulted.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_DTMF_NETWORK].RecordCount > 0;
                    }


                //------------------------------------Trunked Channel------------------------------------


                case "CHANNELSIBTENABLED_T9K": // SIBT Enabled

                    {
                        int DtmfNetworkRecNo;
                        // Finds the DTMF network record linked to this channel through the
                        // custom-code signalling type. The SIBT setting is read at that record,
                        // not at the channel record.
                        DtmfNetworkRecNo = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(tier, recordNumber, (int)Garteno.DataSchema.signalingType_t.DTMFCustomCode);
                        // SIBT is enabled only when both receive and transmit signalling on the
                        // channel record are None and SIBT is Enabled on the linked network
                        // record. Any one failing condition disables it.
                        return ((Garteno.DataSchema.dsdbm_txSignalling_t)tier.CurrentProvider.Field("RxSignalling_t9k").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_txSignalling_t.None) && 
                                ((Garteno.DataSchema.dsdbm_txSignalling_t)tier.CurrentProvider.Field("TxSignalling_t9k").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_txSignalling_t.None) &&
                                ((Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("SIBTEnabled_t9k").get_ValueLong(DtmfNetworkRecNo) == Garteno.DataSchema.dsdbm_enable_t.Enabled);
                    }


                //------------------------------------Data CM, TM, HSD, CCDI & Port------------------------------------

                case "DATACMBAUDRATE":
                case "DATACMFLOWCONTROL":
                case "DATATMBAUDRATE":
                case "DATATMFLOWCONTROL":
                case "DATAHSDBAUDRATE":
                case "DATAHSDFLOWCONTROL":
                    {
                        // The delegate's answer comes first. If it disables the field, the break
                        // gives false; only if it enables the field does the CCDI serial-port
                        // helper get the final say.
                        if (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber))
                        {
                            return TierSupport.gobjLocalTier.SerialPortSettings.EnableCcdiSerialPortOptions(tier.CurrentProvider);
                        }

                        break;
                    }

                case "DATACCDIPORT":
                case "DATAXON":
                case "DATAXOFF":
                case "IOPCTS":
                case "IOPRTS":
                case "DSDBM_DATA_CCDI_OUTPUT_OPERATIONAL_DATA_TAGS":

                    {
                        if (delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber))
                        {
                            // Once the delegate agrees, the CCDI enable flag in record 1 decides,
                            // whatever recordNumber is.
                            return (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("DSDBM_DATA_CCDI_ENABLED").get_ValueLong(1) == Garteno.DataSchema.dsdbm_enable_t.Enabled;
                        }

                        break;
                    }

                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":

                    {
                        // The helper returns the name of whichever enable field applies, RAP or
                        // MAP27. That field is then read at record 1, so both port identifiers
                        // share one answer.
                        string rapOrMapFieldName = TierSupport.gobjLocalTier.SerialPortSettings.RapOrMap27EnabledFieldName(tier.CurrentProvider);
                        return (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field(rapOrMapFieldName).get_ValueLong(1) == Garteno.DataSchema.dsdbm_enable_t.Enabled;

                    }

                case "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_RAP_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_MAP27_LINK_LAYER_TYPE":
                case "DSDBM_RAP_LINK_LAYER_TYPE":
                    {
                        // Baud rate and link-layer type for both protocols are decided together by
                        // one serial-port helper.
                        return TierSupport.gobjLocalTier.SerialPortSettings.EnableRapOrMap27SerialPortOptions(tier.CurrentProvider);
                    }

                case "DSDBM_RADIO_LOGGING_PORT":
                    {
                        // Reads through the provider's typed Torso view, indexed by recordNumber.
                        // The port is enabled only when the logging destination is Port.
                        return (Garteno.DataSchema.dsdbm_radioLoggingDestination_t)tier.CurrentProvider.Torso().DSDBM_DATA[(int)recordNumber].DSDBM_RADIO_LOGGING_DESTINATION == Garteno.DataSchema.dsdbm_radioLoggingDestination_t.Port;
                    }

                case "DSDBM_RADIO_LOGGING_PORT_BAUD_RATE":
                    {
                        // The baud rate needs both conditions: destination Port, and a port other
                        // than Debug. For example, destination Port with port Debug gives false.
                        return (Garteno.DataSchema.dsdbm_radioLoggingDestination_t)tier.CurrentProvider.Torso().DSDBM_DATA[(int)recordNumber].DSDBM_RADIO_LOGGING_DESTINATION == Garteno.DataSchema.dsdbm_radioLoggingDestination_t.Port && (Garteno.DataSchema.dsdbm_portId_t)tier.CurrentProvider.Torso().DSDBM_DATA[(int)recordNumber].DSDBM_RADIO_LOGGING_PORT != Garteno.DataSchema.dsdbm_portId_t.Debug;
                    }



                //------------------------------------Fleet Alias - MPT & DMR-------------------------------

                //Manta

                case "FLEETSTRUCTUREDEFINITION":
                case "DSDBM_MPT_ANN_NUMBERING_MODEL":
                case "DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING":
                case "DSDBM_ANN_LEAD":
                case "DSDBM_ANN_FLEET":
                case "DSDBM_ANN_UIID":
                case "DSDBM_ANN_GRP_LEAD":
                case "DSDBM_ANN_GRP_FLEET":
                case "DSDBM_ANN_GRP_UIID":

                    {
                        // These fleet-structure and numbering fields apply only to the Nokia
                        // dialling scheme at the current network record.
                        return (Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo) == Garteno.DataSchema.dsdbm_mptDialling_t.Nokia;
                    }

                //Manta


                case "MPT1327FLEETRANGEDEFINITION":
                    {
                        // The fleet range definition is the reverse of the Nokia group: it is
                        // enabled only for M1327.
                        return ((Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo) == Garteno.DataSchema.dsdbm_mptDialling_t.M1327);
                    }


                case "DSDBM_MPT_ANN_PREFIX_UI":
                case "DSDBM_ANN_PREFIX":
                case "DSDBM_ANN_GRP_PREFIX":
                    {
                        // Whether the Nokia prefix applies is left to the fleet-identity helper
                        // for the current network record.
                        return TierSupport.gobjLocalTier.FleetIdentity.IsNokiaAnnPrefixApplicable(tier.CurrentProvider, networkRecNo);
                    }




                case "DSDBM_MPT_FLEET_INDIVIDUAL_NUM":
                case "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM":
                case "DSDBM_MPT_FLEET_GROUP_NUMBER": // Manta specific

                    {
                        // Enabled only when the scheme is neither Nokia nor M1327. The same field
                        // is read twice at the same record, so both comparisons see one value;
                        // M1327, for example, gives false.
                        return (Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_mptDialling_t.Nokia && (Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_mptDialling_t.M1327;
                    }


                case "DSDBM_MPT_FLEET_NUMBER_PREFIX":
                case "DSDBM_MPT_RADIO_UNIT_ID_UI":
                case "DSDBM_MPT_GROUP_PREFIX_UI":
                case "DSDBM_MPT_GROUP_IDENT_UI":
                    {
                        // These are disabled only for Nokia, so M1327 enables them even though it
                        // disables the fleet numbers just above.
                        return (Garteno.DataSchema.dsdbm_mptDialling_t)tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecNo) != Garteno.DataSchema.dsdbm_mptDialling_t.Nokia;
                    }


                //------------------------------------Selcall BEGIN-------------------------------

                //------------------------------------Selcall network system status BEGIN-------------------------------

                case "DSDBM_HOME_STATUS_VALUE":
                case "DSDBM_HOME_STATUS_LABEL":
                case "DSDBM_HOME_PROGIO_STATUS_LABEL":
                case "DSDBM_HOME_PROGIO_STATUS_VALUE":
                    {
                        // Passes -1 rather than recordNumber, unlike
                        // DSDBM_SELCALL_SHOW_ALL_STATUSES further down, which passes the record.
                        return TierSupport.gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(tier, -1);
                    }

                //------------------------------------Selcall network system status END-------------------------------

                //------------------------------------Talkback Call--------------------------------

                case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
                case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
                case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
                case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
                case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE":
                case "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE":
                case "DSDBM_GLOBAL_PRESET_LINE_RELEASE":
                case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE":
                    {
                        // All eight global preset fields are answered by one helper, which
                        // receives uiid and the record.
                        return TierSupport.gobjLocalTier.GlobalPresets.GetEnabledState(tier, uiid, recordNumber);
                    }

                //------------------------------------Talkback Call-------------END-------------



                case "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE":
                case "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME":

                    {
                        // The dialling type and hold time need the network call-dialling flag to
                        // equal exactly 1 in this DTMF network record. Any other stored value
                        // disables them.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_DTMF_NETWORK].Fields["DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED"].get_ValueLong(recordNumber) == 1;
                    }


                case "DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE":
                case "DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE":
                case "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE":
                    {
                        // The same rule as above, applied to the DTMF patch partition and its own
                        // dialling-enabled flag.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_DTMF_PATCH].Fields["DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED"].get_ValueLong(recordNumber) == 1;
                    }


                case "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME":
                    {
                        // The patch hold time does not use the flag above; a separate overdial
                        // helper decides it.
                        return TierSupport.gobjLocalTier.PatchCalls.IsDtmfOverdialEnabled(tier.CurrentProvider, recordNumber);
                    }



                case "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST":
                case "DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED":
                case "DSDBM_SELCALL_DIALLING_REPEATER_BURST":
                case "DSDBM_SELCALL_DIALLING_STATUS_BURST":
                case "DSDBM_SELCALL_DIALLING_TX_CALL_BURST":
                    {
                        // All five Selcall dialling fields hinge on the Selcall call-dialling flag
                        // being exactly 1 for this record.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_SELCALL].Fields["DSDBM_SELCALL_CALL_DIALLING_ENABLED"].get_ValueLong(recordNumber) == 1;
                    }

                //------------------------------------Alerts------------------------------------

                case "ALERTRINGPATTERN1":  // Individual (1) - Alert Sequence
                case "SEQUENCE1ALERTTYPE":    // Individual (1) - Alert Type
                case "ALERTDURATION1":    // Individual (1) - Alert Duration
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1":     // Individual (1) - Individual Priority
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2":
                case "SELCALLINDAUTOACKONE":  // Individual (1) - Auto Acknowledge
                case "RXSEQONEMONITORON": // Individual (1) - Handle Side Tone

                case "ALERTRINGPATTERN2":  // Individual (2) - Alert Sequence
                case "SEQUENCE2ALERTTYPE":    // Individual (2) - Alert Type
                case "ALERTDURATION2":    // Individual (2) - Alert Duration
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1":     // Individual (2) - Individual Priority
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2":
                case "SELCALLINDAUTOACKTWO":  // Individual (2) - Auto Acknowledge
                case "RXSEQTWOMONITORON": // Individual (2) - Handle Side Tone

                case "ALERTRINGPATTERNGROUP": // Group - Alert Sequence
                case "GROUPCALLALERTTYPE":    // Group - Alert Type
                case "ALERTDURATIONGROUP": // Group - Alert Duration
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP":        // Group - Individual Priority
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP":

                case "ALERTRINGPATTERNALL":   // All Call - Alert Sequence
                case "ALLCALLALERTTYPE":      // All Call - Alert Type
                case "ALERTDURATIONSUPERGROUP": // All Call - Alert Duration
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL":          // All Call - Individual Priority
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL":

                case "ALERTRINGPATTERNPRIORITY": // Priority - Alert Sequence
                case "PRIORITYCALLALERTTYPE": // Priority - Alert Type
                case "ALERTDURATIONPRIORITY": // Priority - Alert Duration
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY":     // Priority - Individual Priority
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY":
                case "PRIORITYAUTOACK_T9K": // Priority - Auto Acknowledge

                case "ALERTRINGPATTERNEMERGENCY": // Emergency - Alert Sequence
                case "EMERGENCYCALLALERTTYPE": // Emergency - Alert Type
                case "ALERTDURATIONEMERGENCY": // Emergency - Alert Duration
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY":    // Emergency - Individual Priority
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY":

                    {
                        // Every alert identifier is passed to one helper with the shared
                        // channel-profile object. The explicit cast throws InvalidCastException if
                        // that object is not a ChannelProfile.
                        return TierSupport.gobjLocalTier.ExternalAlerts.GetFieldEnabledState(tier.CurrentProvider, uiid, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles);
                    }


                case "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE":
                case "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE":

                    {
                        // Enabled whenever the UI call partition does not hold exactly one record.
                        // For example, 0 or 3 records enable the zone display options, and exactly
                        // 1 disables them.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_UI_CALL].RecordCount != 1;
                    }


                case "DSDBM_NETWORK_DISPLAY_CALLER_ID":
                case "DSDBM_NETWORK_DISPLAY_INCOMING_ANI":

                    {
                        // Caller ID and incoming ANI display apply only when this record's
                        // signalling type is DTMF.
                        return (Garteno.DataSchema.signalingType_t)tier.CurrentProvider.Field("SignallingType").get_ValueLong(recordNumber) == Garteno.DataSchema.signalingType_t.DTMF;
                    }

                case "DSDBM_SELCALL_SHOW_ALL_STATUSES":
                    {
                        return TierSupport.gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(tier, recordNumber);
                    }
                //------------------------------------Group Voting------------------------------------

                case "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED":
                    {
                        // Fast vote can be switched on only for groups of type PriorityGroups.
                        return (Garteno.DataSchema.dsdbm_specsTgType_t)tier.CurrentProvider.Field("GroupType_t9k").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsTgType_t.PriorityGroups;
                    }

                case "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD":
                    {
                        // The threshold follows the stored fast-vote flag being 1. It does not
                        // re-check the group type, so a flag left at 1 keeps the threshold
                        // enabled.
                        return tier.CurrentProvider.Field("DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED").get_ValueLong(recordNumber) == 1;
                    }


                //------------------------------------Scan Group BEGIN------------------------------------


                case "SCANGROUPDISPLAYINDICATOR_T9K":
                    {
                        // The default-TX setting Last disables the indicator outright, without
                        // asking the delegate. Any other value passes the decision to the
                        // delegate's validator.
                        if ((Garteno.DataSchema.dsdbm_fleetDefaultScanTx_t)tier.CurrentProvider.Field("16.ScanDefaultTxChannel").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_fleetDefaultScanTx_t.Last)
                        {
                            return false;
                        }
                        else
                        {
                            return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                        }
                    }


                case "GROUPSLEEPTIME_T9K":
                    {
                        // Zone groups alone get a sleep time, read from the fleet partition's
                        // GroupType field at this record.
                        return (Garteno.DataSchema.dsdbm_specsTgType_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FLEET].Fields["GroupType"].get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsTgType_t.Zone;
                    }

                case "T99TABLEFORMAT_T9K":
                    {
                        // Record 0 has already returned false at the top, so this test rejects
                        // only negative record numbers.
                        return recordNumber > 0;
                    }

                case "GROUPTYPE_T9K":
                    {
                        return (recordNumber > 0);
                    }


                //-------Startup Group--------

                case "DSDBM_STARTUP_GROUP_UI":
                case "DSDBM_STARTUP_ZONE_ID":
                    {
                        // The startup group and zone ID share one scan-group helper, fed the whole
                        // tier and the record.
                        return TierSupport.gobjLocalTier.ScanGroups.GetEnabledStartupGroup(tier, recordNumber);
                    }

                case "EMCYCLINGANI":
                    {
                        return TierSupport.gobjLocalTier.Networks.CyclingAniEnabled(tier, recordNumber);
                    }

                case "DSDBM_PROG_GROUP_ENABLED":
                    {
                        // Besides a positive record, the group type must be Zone for programmable
                        // groups to be enabled.
                        return recordNumber > 0 && (Garteno.DataSchema.dsdbm_specsTgType_t)tier.CurrentProvider.Field("GROUPTYPE_T9K").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsTgType_t.Zone;
                    }

                //------------------------------------Scan Group END------------------------------------
                //------------------------------------Labels--------------------------------

                case "DSDBM_SELCALL_USE_STATUS_LABELS":

                    {
                        // Label use is enabled if the status helper allows it; otherwise the
                        // home-system check decides.
                        if (TierSupport.gobjLocalTier.Statuses.EnabledStateUseLabels(tier, recordNumber))
                        {
                            return true;
                        }

                        // This call passes no record number, so it takes whatever default that
                        // helper defines.
                        return TierSupport.gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(tier);
                    }

                //------------------------------------PTT CALLS------------------------------------

                case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL1":
                    {
                        // Each single-press PTT field follows its own setup flag. Call 1 reads
                        // PTTPressCallSetup1_t9k, and calls 2 and 3 below read setup fields 2 and
                        // 3.
                        return (Garteno.DataSchema.dsdbm_specsPTTDial_t)tier.CurrentProvider.Field("PTTPressCallSetup1_t9k").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsPTTDial_t.Enabled;
                    }

                case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL2":
                    {
                        return (Garteno.DataSchema.dsdbm_specsPTTDial_t)tier.CurrentProvider.Field("PTTPressCallSetup2_t9k").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsPTTDial_t.Enabled;
                    }

                case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL3":
                    {
                        return (Garteno.DataSchema.dsdbm_specsPTTDial_t)tier.CurrentProvider.Field("PTTPressCallSetup3_t9k").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsPTTDial_t.Enabled;
                    }

                //------------------------------------Emergency------------------------------------
                case "DSDBM_53_ZONE_ID":
                case "DSDBM_53_CHANNEL_NUMBER":
                    {
                        //ODGI 53 Emergency Channel

                        return (Garteno.DataSchema.channelType_t)tier.CurrentProvider.Field("EmchannelType").get_ValueLong(recordNumber) > Garteno.DataSchema.channelType_t.NotADataChannel && (Garteno.DataSchema.dsdbm_specsGps_t)tier.CurrentProvider.Field("EmergencyEnabled").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsGps_t.Enabled;
                    }


                case "DSDBM_GPSPOLL_RESPONSE_ZONE_ID":
                case "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR":
                    {
                        //ODGI 54 GPS Channel

                        return (Garteno.DataSchema.channelType_t)tier.CurrentProvider.Field("GPSPollResponseChannelType").get_ValueLong(recordNumber) > Garteno.DataSchema.channelType_t.NotADataChannel && (Garteno.DataSchema.dsdbm_specsGps_t)tier.CurrentProvider.Field("GPSEnabled").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsGps_t.Enabled;

                    }

                case "DSDBM_MPT_SOS_NUM_RETRIES":
                case "DSDBM_MPT_SOS_CALL_TIME_LIMIT":
                case "DSDBM_MPT_SOS_TX_TIME":
                case "DSDBM_MPT_SOS_RX_TIME":
                case "DSDBM_MPT_SOS_MUTE":
                    {
                        // The SOS detail fields need SOS mode on this record. They then follow the
                        // enabled state that the tier's own validator, not the delegate's, gives
                        // the SOS selector field.
                        if ((Garteno.DataSchema.dsdbm_mptEmergencyCallsAreSos_t)tier.CurrentProvider.Field("DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_mptEmergencyCallsAreSos_t.SOS)
                        {
                            return tier.Validator.GetEnabledStatebyUIID("DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS", recordNumber);
                        }
                        else
                        {
                            return false;
                        }
                    }


                case "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS":
                    {
                        // Reads network fields at networkRecNo, so the answer describes the
                        // current network whatever recordNumber is.
                        Types.IdbItem networkItem = tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_MPT_NETWORK];

                        // Either a positive address number or a positive ident enables the SOS
                        // option at once, through the final true.
                        if (!((networkItem.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].get_ValueLong(networkRecNo) > 0) ||
                           (networkItem.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].get_ValueLong(networkRecNo) > 0)))
                        {
                            // With both at zero, a non-empty emergency dial string is the only
                            // remaining route, and only if that field exists. For example, num 0,
                            // ident 0 and dial string "" give false.
                            if (networkItem.Fields.Exists("DSDBM_MPT_EMERGENCY_DIAL_STRING"))
                            {
                                return !string.IsNullOrEmpty(networkItem.Fields["DSDBM_MPT_EMERGENCY_DIAL_STRING"].get_ValueString(networkRecNo));
                            }

                            return false;
                        }

                        return true;
                    }
                //------------------------------------Zone & Channel
                case "DSDBM_HOME_ZONE_ID":
                case "DSDBM_HOME_CHANNEL_NR":
                    {
                        // Counts function-key records whose Action equals the home-channel
                        // resource text. At least one match enables the home zone and channel, so
                        // the field follows key assignments rather than recordNumber.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FUNC_KEY].CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.HomeChannel) > 0;
                    }

                case "DSDBM_PRESET_ZONE_ID":
                case "DSDBM_PRESET_CHANNEL_NR":
                    {
                        // Preset zone and channel follow the same pattern, looking for the
                        // preset-channel action.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FUNC_KEY].CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.PresetChannel) > 0;
                    }

                case "DSDBM_CHANNEL_PRESET_CALL_NR":
                    {
                        // The channel preset call number needs at least one key assigned the
                        // send-channel-preset-call action.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FUNC_KEY].CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.SendChannelPresetCall) > 0;
                    }

                case "DSDBM_NETWORK_PRESET_CALL_NR":
                    {
                        // Either of two actions enables the network preset call number. The second
                        // count runs only when the first finds no match.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FUNC_KEY].CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall) > 0 ||
                                tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FUNC_KEY].CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall) > 0;
                    }


                //------------------------------------Menu-----------------------------------------

                case "DSDBM_CONV_MENU_STRING":
                case "DSDBM_TRUNKED_MENU_STRING":

                    {

                        // Menu label editing is decided by the menu helper for the given
                        // identifier and record.
                        return TierSupport.gobjLocalTier.Menu.LabelEditEnabled(tier, uiid, recordNumber);
                    }


                case "DSDBM_CONV_MENU_ENABLED":
                case "DSDBM_TRUNKED_MENU_ENABLED":

                    {

                        // The menu enable check boxes use a separate menu helper, so label and
                        // check box can differ.
                        return TierSupport.gobjLocalTier.Menu.CheckBoxEnabled(tier, uiid, recordNumber);
                    }


                //------------------------------------MPT1378 PTT-----------------------------------------

                case "DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD":
                case "DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD":
                case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD":
                case "DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY":
                case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME":
                    {
                        // All five DTMF timing fields follow one overdial check for this record.
                        return TierSupport.gobjLocalTier.MPT.IsMptDtmfOverdialEnabled(tier.CurrentProvider, recordNumber);
                    }
                //------------------------------------MPT1378 PTT-----------------------------------------

                //------------------------------------MPT Speech & NPD------------------------------------
                case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS":
                case "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS":

                    {
                        // Individual and group alert speech depend on the master alert-speech flag
                        // being Enabled.
                        return (Garteno.DataSchema.dsdbm_specsSpeech_t)tier.CurrentProvider.Field("DSDBM_MPT_ALERT_SPEECH_CALLS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsSpeech_t.Enabled;

                    }


                case "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS":
                case "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS":

                    {
                        // These three depend on the individual-calls field, not the master. So
                        // master Enabled with individual disabled leaves them off, and the flag
                        // must be set at each level of the chain.
                        return (Garteno.DataSchema.dsdbm_specsSpeech_t)tier.CurrentProvider.Field("DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsSpeech_t.Enabled;
                    }

                case "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS":

                    {
                        // The NPD emergency and non-emergency options follow the NPD master flag.
                        return (Garteno.DataSchema.dsdbm_specsSpeech_t)tier.CurrentProvider.Field("DSDBM_MPT_ALERT_NPD_CALLS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsSpeech_t.Enabled;
                    }


                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS":

                    {
                        // The external-alert speech fields mirror the chain above: individual and
                        // group follow the external master flag.
                        return (Garteno.DataSchema.dsdbm_specsSpeech_t)tier.CurrentProvider.Field("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsSpeech_t.Enabled;

                    }

                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS":

                    {
                        // Non-emergency, emergency and include follow the external
                        // individual-calls field.
                        return (Garteno.DataSchema.dsdbm_specsSpeech_t)tier.CurrentProvider.Field("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsSpeech_t.Enabled;
                    }

                case "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS":

                    {
                        // The external NPD options follow the external NPD master flag.
                        return (Garteno.DataSchema.dsdbm_specsSpeech_t)tier.CurrentProvider.Field("DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_specsSpeech_t.Enabled;
                    }
                //------------------------------------MPT Speech & NPD------------------------------------
                //------------------------------------UTM & Easting ----------------------------------------

                case "DSDBM_ELIPSOID_DEFINITION":
                case "DSDBM_TRANSVERSE_MERCATOR":

                    {
                        // UTM settings sit in the head partition's DSDBM_HEAD item, so every UTM
                        // rule reads record 1 and ignores recordNumber.
                        Types.IdbItem headItem = tier.CurrentProvider.HeadPartition.Items[(int)Garteno.DataSchema.headPartition_t.DSDBM_HEAD];

                        return (Garteno.DataSchema.dsdbm_utmcalled_t)headItem.Fields["DSDBM_UTM_ENABLED"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_utmcalled_t.Enabled;
                    }

                // DSDBM_EXT_ELIPSOID_DEFINITION

                case "DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE":
                case "DSDBM_UTM_INVERSE_FLATTENING_VALUE":

                    {
                        Types.IdbItem headItem = tier.CurrentProvider.HeadPartition.Items[(int)Garteno.DataSchema.headPartition_t.DSDBM_HEAD];

                        // The semi-major axis and inverse flattening need UTM enabled and a
                        // user-defined ellipsoid. A predefined ellipsoid keeps them disabled.
                        return (Garteno.DataSchema.dsdbm_utmcalled_t)headItem.Fields["DSDBM_UTM_ENABLED"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_utmcalled_t.Enabled && (Garteno.DataSchema.dsdbm_ELIPSOID_DEFINITION_t)headItem.Fields["DSDBM_ELIPSOID_DEFINITION"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_ELIPSOID_DEFINITION_t.UserDefined;
                    }


                case "DSDBM_UTM_CENTRAL_SCALE_FACTOR":

                    {
                        Types.IdbItem headItem = tier.CurrentProvider.HeadPartition.Items[(int)Garteno.DataSchema.headPartition_t.DSDBM_HEAD];

                        // The scale factor needs UTM enabled and the Easting transverse-mercator
                        // choice.
                        return (Garteno.DataSchema.dsdbm_utmcalled_t)headItem.Fields["DSDBM_UTM_ENABLED"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_utmcalled_t.Enabled && (Garteno.DataSchema.dsdbm_TRANSVERSE_MERCATOR_t)headItem.Fields["DSDBM_TRANSVERSE_MERCATOR"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_TRANSVERSE_MERCATOR_t.Easting;
                    }

                case "DSDBM_UTM_FALSE_EASTING":
                case "DSDBM_UTM_FALSE_NORTHING":
                case "DSDBM_UTM_CENTRAL_MERIDIAN":
                case "DSDBM_UTM_ZONE_WIDTH":

                    {
                        Types.IdbItem headItem = tier.CurrentProvider.HeadPartition.Items[(int)Garteno.DataSchema.headPartition_t.DSDBM_HEAD];

                        // False easting, northing, central meridian and zone width share the scale
                        // factor's condition.
                        return (Garteno.DataSchema.dsdbm_utmcalled_t)headItem.Fields["DSDBM_UTM_ENABLED"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_utmcalled_t.Enabled && (Garteno.DataSchema.dsdbm_TRANSVERSE_MERCATOR_t)headItem.Fields["DSDBM_TRANSVERSE_MERCATOR"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_TRANSVERSE_MERCATOR_t.Easting;

                    }
                //------------------------------------UTM & Easting ----------------------------------------

                // Positioning

                //Manta
                case "DSDBM_MPT_AVL_MESSAGE_TYPE":
                case "DSDBM_MPT_AVL_STATUS_POLL":

                    {
                        // The AVL message type and status poll are decided by one GPS helper for
                        // this record.
                        return TierSupport.gobjLocalTier.GPS.ShouldEnableMPTDataFields(tier, recordNumber);
                    }


                case "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID":
                case "DSDBM_MPT_AVL_PREFIX":
                case "DSDBM_MPT_AVL_IDENT":
                case "DSDBM_MPT_AVL_SDM_POLL":

                    {
                        // Trigger profile, AVL prefix and ident, and SDM poll need only a GPS
                        // serial port or GPS simulation.
                        return TierSupport.gobjLocalTier.GPS.GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider);
                    }




                case "DSDBM_MPT_GPS_ERROR_RETRY_PERIOD":
                case "DSDBM_MPT_GPS_RETRY_ATTEMPTS":
                case "DSDBM_MPT_AVL_SRC_PREFIX":
                case "DSDBM_MPT_AVL_SRC_IDENT":
                case "DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX":
                case "DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT":

                    {

                        // These retry and source fields add a second condition to the one above:
                        // an MPT/DMR profile must be assigned for this record.
                        if (TierSupport.gobjLocalTier.GPS.GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider))
                        {
                            return TierSupport.gobjLocalTier.GPS.IsAnyMptDmrProfileAssigned(tier.CurrentProvider, recordNumber);

                        }

                        return false;
                    }


                //Manta

                //Mobile GPS
                case "GPSSERIALPORT":
                    {
                        // Reads record 1 of the typed GPS section, so the serial port flag is
                        // global rather than per record.
                        return (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Torso().DSDBM_GPS[1].DSDBM_GPS_SERIAL_PORT_ENABLED == Garteno.DataSchema.dsdbm_enable_t.Enabled;
                    }


                case "GPSBAUDRATE":
                case "GPSCONNECTIONTIMEOUT":

                    {
                        // Baud rate and timeout are left to the GPS helper, which receives the
                        // whole tier.
                        return TierSupport.gobjLocalTier.GPS.EnableGpsSerialPortOptions(tier);
                    }

                case "DSDBM_PPP_SERIAL_PORT":
                case "DSDBM_PPP_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL":
                case "DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1":
                case "DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2":
                case "DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3":
                case "DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4":
                case "DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1":
                case "DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2":
                case "DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3":
                case "DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4":
                case "DSDBM_PPP_LCP_ECHO_RATE":

                    {
                        // Every PPP port, address, virtual MDT address and echo-rate field follows
                        // the single PPP serial-port check.
                        return TierSupport.gobjLocalTier.Ppp.IsPppSerialPortEnabled(tier.CurrentProvider);
                    }

                case "DSDBM_MPT_AVL_STATUS_VALUE":
                    {
                        if (TierSupport.gobjLocalTier.GPS.ShouldEnableMPTDataFields(tier, recordNumber))
                        {
                            // Only after the MPT data fields are allowed does the status-poll
                            // flag, at this record, need to be exactly 1.
                            return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_MPT_NETWORK].Fields["DSDBM_MPT_AVL_STATUS_POLL"].get_ValueLong(recordNumber) == 1;
                        }

                        return false;
                    }

                case "DSDBM_MPT_AVL_NPD_POLL":
                    {
                        if (TierSupport.gobjLocalTier.GPS.ShouldEnableMPTDataFields(tier, recordNumber))
                        {
                            // The NPD poll follows the TDP flag in the same way, once the MPT data
                            // fields are allowed.
                            return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_MPT_NETWORK].Fields["DSDBM_MPT_TDP"].get_ValueLong(recordNumber) == 1;
                        }

                        return false;
                    }


                case "DSDBM_MPT_NPD_FOR_AVL_ONLY":
                    {

                        // The NPD poll flag is checked first. When it is not 1, the break gives
                        // false without calling the GPS helper.
                        if (tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_MPT_NETWORK].Fields["DSDBM_MPT_AVL_NPD_POLL"].get_ValueLong(recordNumber) == 1)
                        {
                            // Then the MPT data fields and TDP must both pass too, so all three
                            // conditions are needed.
                            return TierSupport.gobjLocalTier.GPS.ShouldEnableMPTDataFields(tier, recordNumber) && tier.CurrentProvider.Items[(int)partition_t.DSDBM_MPT_NETWORK].Fields["DSDBM_MPT_TDP"].get_ValueLong(recordNumber) == 1;
                        }

                        break;
                    }

                //------------Generic Hook switch -------------

                case "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED":
                    {
                        // Listen-in mute is enabled only while listen-in is exactly 1 in record 1.
                        return tier.CurrentProvider.Field("DSDBM_LISTEN_IN_ENABLED").get_ValueLong(1) == 1;
                    }


                //------------Act TDMA -------------

                case "DSDBM_TDMA_CHANNEL_SCRAMBLER":
                    {
                        // The modulation scheme is narrowed to int so it can be compared with the
                        // literal values.
                        int tdmaModScheme = (int)tier.CurrentProvider.Field("DSDBM_TDMA_MOD_SCHEME").get_ValueLong(recordNumber);
                        // The scrambler is disabled for schemes 2 and 3 and enabled for any other
                        // value, so 1 gives true and 3 gives false. The "|" evaluates both sides,
                        // which is harmless for plain comparisons.
                        return !((tdmaModScheme == 2) | (tdmaModScheme == 3));

                    }




                //------------Build N Spec : MD-8200 & IP-8200-----

                case "DSDBM_FCC_COMPLIANT":
                    {
                        // The FCC option is offered only when the specs band at this record is
                        // Tetra_UHF.
                        return (Garteno.DataSchema.dsdbm_band_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_SPECS].Fields["Band_t9k"].get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_band_t.Tetra_UHF;
                    }
                //------------Build N Spec : MD-8200 & IP-8200-----

                //------------Economy Mode : MD-8204-----

                case "DSDBM_SPECS_ECONOMY_MODE_LEVEL":
                    {
                        // The economy level is editable only while economy mode is Enabled.
                        return (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("DSDBM_ECONOMY_MODE_ENABLED").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_enable_t.Enabled;
                    }


                //------------Economy Mode : MD-8204-----


                //------------JEP 16 WAY-----

                case "DSDBM_16WAY_SELECTOR_OPERATION":
                case "DSDBM_16WAY_SELECTOR_OPERATION_VIRTUAL":
                    {
                        // Both the real and virtual 16-way operation fields need the 16-way
                        // selector assigned to JEP.
                        return (Garteno.DataSchema.iohp16WayAssigmnent_t)tier.CurrentProvider.Field("DSDBM_16WAY_SELECTOR_ASSIGNMENT").get_ValueLong(1) == Garteno.DataSchema.iohp16WayAssigmnent_t.JEP;
                    }

                //------------JEP 16 WAY-----

                // M-3 WAY SW

                case "DSDBM_3WAY_SELECTOR_OPERATION":
                case "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT":
                    {
                        // The 3-way operation and zone assignment need the 3-way selector assigned
                        // to IOHP_Selector.
                        return (Garteno.DataSchema.iohp16WayAssigmnent_t)tier.CurrentProvider.Field("DSDBM_3WAY_SELECTOR_ASSIGNMENT").get_ValueLong(1) == Garteno.DataSchema.iohp16WayAssigmnent_t.IOHP_Selector;

                    }

                case "DSDBM_3WAY_SWITCH_VALUE_A":
                case "DSDBM_3WAY_SWITCH_VALUE_B":
                case "DSDBM_3WAY_SWITCH_VALUE_C":

                    {
                        // The switch values need that same assignment plus zone assignment Switch;
                        // either one failing disables all three.
                        return (Garteno.DataSchema.dsdbm_3wayZoneAssignment_t)tier.CurrentProvider.Field("DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT").get_ValueLong(1) == Garteno.DataSchema.dsdbm_3wayZoneAssignment_t.Switch && (Garteno.DataSchema.iohp16WayAssigmnent_t)tier.CurrentProvider.Field("DSDBM_3WAY_SELECTOR_ASSIGNMENT").get_ValueLong(1) == Garteno.DataSchema.iohp16WayAssigmnent_t.IOHP_Selector;
                    }


                // M-3 WAY SW Ends

                case "DSDBM_LONEWORKER_EMERGENCY_TYPE":
                case "DSDBM_LONEWORKER_MONITOR_TYPE":
                case "DSDBM_LONEWORKER_ENABLE_DISPLAY":

                    {
                        // Emergency type, monitor type and display follow any startup setting
                        // other than Disabled.
                        return (Garteno.DataSchema.dsdbm_mptLoneWorkerStartup_t)tier.CurrentProvider.Field("DSDBM_LONEWORKER_STARTUP").get_ValueLong(recordNumber) != Garteno.DataSchema.dsdbm_mptLoneWorkerStartup_t.Disabled;
                    }


                case "DSDBM_LONEWORKER_CHECKING_TIME":
                case "DSDBM_LONEWORKER_RESET_TIME":
                case "DSDBM_LONEWORKER_DELAY_TIME":
                case "DSDBM_MANDOWN_CHECKING_TIME":
                case "DSDBM_MANDOWN_RESET_TIME":
                case "DSDBM_MANDOWN_DELAY_TIME":

                    {
                        // The lone-worker and man-down timers pass uiid to one helper, which can
                        // judge each timer separately.
                        return TierSupport.gobjLocalTier.LoneWorker.ShouldLoneWorkerFieldBeEnabled(tier.CurrentProvider, uiid, recordNumber);
                    }


                case "DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED":
                case "DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED":

                    {
                        // Both progress-message options follow the CCDI progress flag in record 1
                        // being exactly 1.
                        return tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_DATA_CCDI].Fields["CCDIPROGRESSMESSAGEENABLED"].get_ValueLong(1) == 1;
                    }


                // MPT ALERT SPEECH

                case "DSDBM_EXTN_ALERT_IS_PERSISTENT":
                    {
                        // Persistence can be set only while the alert is NotActive at startup.
                        return (Garteno.DataSchema.dsdbm_enableExtnAlert_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_SPECS].Fields["DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP"].get_ValueLong(1) == Garteno.DataSchema.dsdbm_enableExtnAlert_t.NotActive;
                    }


                //Group Voting

                case "DSDBM_GROUP_MEMBER_IS_EDITABLE":
                    {
                        // The record comes from the stored current scan group in record 1, not
                        // from recordNumber. So every call judges the currently selected scan
                        // group.
                        int currentScanGroup = (int)tier.CurrentProvider.Field("CURRENTSCANGROUP").get_ValueLong(1);
                        Types.IdbItem scanGroupItem = tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FLEET];
                        // A member is editable when the group's programmable flag is 1 and its
                        // scan type is not CSQ.
                        return scanGroupItem.Fields["DSDBM_PROG_GROUP_ENABLED"].get_ValueLong(currentScanGroup) == 1 && !((Garteno.DataSchema.scanType_t)scanGroupItem.Fields["ScanType"].get_ValueLong(currentScanGroup) == Garteno.DataSchema.scanType_t.CSQ);
                    }

                case "DSDBM_GROUP_MEMBER_TYPE":
                    {
                        // The member type is never editable.
                        return false;
                    }


                case "DSDBM_GROUP_CHANNEL_NR":
                case "DSDBM_GROUP_CHANNEL_ZONE_ID":
                    {
                        int currentScanGroup = (int)tier.CurrentProvider.Field("CURRENTSCANGROUP").get_ValueLong(1);
                        Types.IdbItem scanGroupItem = tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FLEET];
                        // Channel number and zone are editable for any scan type except CSQ, again
                        // judged on the current scan group.
                        return !((Garteno.DataSchema.scanType_t)scanGroupItem.Fields["ScanType"].get_ValueLong(currentScanGroup) == Garteno.DataSchema.scanType_t.CSQ);

                    }

                //Group Voting


                case "PERMANENTDELETEP2CHANNEL":

                    {
                        // Enabled only when dual-priority scan is neither NORMAL_ nor PERMANENT.
                        // The same field is read twice at one record.
                        return (Garteno.DataSchema.dsdbm_dualPriorityScan_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FLEET].Fields["DualPriorityScan"].get_ValueLong(recordNumber) != Garteno.DataSchema.dsdbm_dualPriorityScan_t.NORMAL_ && (Garteno.DataSchema.dsdbm_dualPriorityScan_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_FLEET].Fields["DualPriorityScan"].get_ValueLong(recordNumber) != Garteno.DataSchema.dsdbm_dualPriorityScan_t.PERMANENT;
                    }

                // ANI List
                case "DSDBM_NETWORK_ANILIST_LABEL":

                    {
                        // The ANI list label needs MDC signalling and MDC decode Enabled on this
                        // record; the tone-blanking option below uses the same rule.
                        return (Garteno.DataSchema.signalingType_t)tier.CurrentProvider.Field("SignallingType").get_ValueLong(recordNumber) == Garteno.DataSchema.signalingType_t.MDC && (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("DSDBM_NETWORK_MDC_DECODE_ENABLED").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_enable_t.Enabled;
                    }

                case "DSDBM_NETWORK_MDC_DECODE_ENABLED":

                    {
                        // Reads the UI call partition directly rather than through Field, and
                        // needs MDC signalling.
                        return (Garteno.DataSchema.signalingType_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_UI_CALL].Fields["SignallingType"].get_ValueLong(recordNumber) == Garteno.DataSchema.signalingType_t.MDC;
                    }

                // Auto Answer 

                case "DEFERREDCALLING_T9K":

                    {
                        // Deferred calling is offered only for DTMF signalling.
                        return (Garteno.DataSchema.signalingType_t)tier.CurrentProvider.Field("SignallingType").get_ValueLong(recordNumber) == Garteno.DataSchema.signalingType_t.DTMF;
                    }

                case "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT":

                    {
                        // The timeout follows the DeferredCalling flag in the UI call partition
                        // for this record.
                        return (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_UI_CALL].Fields["DeferredCalling"].get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_enable_t.Enabled;
                    }


                case "DSDBM_UI_DYNAMIC_VOLUME_LEVEL":
                    {
                        // The dynamic volume level is editable only when audible indicators are
                        // Off.
                        return (Garteno.DataSchema.audioIndicatorLevel2_t)tier.CurrentProvider.Field("AudibleIndicatorsLevel").get_ValueLong(1) == Garteno.DataSchema.audioIndicatorLevel2_t.Off;
                    }

                case "DSDBM_TRUNKED_NETWORK_TYPE":
                    {
                        // The comparison is ordinal and case-sensitive, so only an exact "TM8200"
                        // tier name disables this field.
                        return tier.TierName != "TM8200";
                    }


                //BEGIN Custom header DMR Trunked fields to enable or not (GENF-107518)

                //Manta
                // This fields are targeted for MPT Network
                case "DSDBM_MPT_TJ":
                case "DSDBM_MPT_TT":
                case "DSDBM_MPT_TP":
                case "DSDBM_MPT_TW":
                case "DSDBM_MPT_TC":
                case "DSDBM_MPT_TD":
                case "DSDBM_MPT_NW":
                case "DSDBM_MPT_ND1":
                case "DSDBM_MPT_ND2":
                case "DSDBM_MPT_NR":
                case "DSDBM_MPT_NE":
                    {
                        Garteno.DataSchema.dsdbm_dmrNetworkType_t currentNetworkType = TierSupport.gobjLocalTier.MPT.GetCurrentNetworkType(tier.CurrentProvider);
                        // MPT timer fields apply to MPT1327 and HYTERA networks.
                        return currentNetworkType == Garteno.DataSchema.dsdbm_dmrNetworkType_t.MPT1327 || currentNetworkType == Garteno.DataSchema.dsdbm_dmrNetworkType_t.HYTERA;
                    }

                case "DSDBM_DMR_TJ":
                case "DSDBM_DMR_TT":
                case "DSDBM_DMR_TW":
                case "DSDBM_DMR_TC":
                case "DSDBM_DMR_TD":
                case "DSDBM_DMR_NW":
                case "DSDBM_DMR_ND1":
                case "DSDBM_DMR_ND2":
                case "DSDBM_DMR_NR":
                case "DSDBM_DMR_NE":
                case "DSDBM_DMR_STUN_ENABLED":
                    {
                        Garteno.DataSchema.dsdbm_dmrNetworkType_t currentNetworkType = TierSupport.gobjLocalTier.MPT.GetCurrentNetworkType(tier.CurrentProvider);
                        // DMR timers apply to DMR_Conventional and HYTERA, so a HYTERA network
                        // enables both this set and the MPT set above.
                        return currentNetworkType == Garteno.DataSchema.dsdbm_dmrNetworkType_t.DMR_Conventional || currentNetworkType == Garteno.DataSchema.dsdbm_dmrNetworkType_t.HYTERA;
                    }

                //Manta

                //END Custom header DMR Trunked fields to enable or not

                case "DSDBM_MDC_TONE_BLANKING_ENABLED":
                    {
                        // Uses the same rule as the ANI list label: MDC signalling with MDC decode
                        // Enabled.
                        return (Garteno.DataSchema.signalingType_t)tier.CurrentProvider.Field("SignallingType").get_ValueLong(recordNumber) == Garteno.DataSchema.signalingType_t.MDC && (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("DSDBM_NETWORK_MDC_DECODE_ENABLED").get_ValueLong(recordNumber) == Garteno.DataSchema.dsdbm_enable_t.Enabled;

                    }


                case "DSDBM_NETWORK_AUDIBLE_SIDETONES":
                    {
                        Garteno.DataSchema.signalingType_t signalingType = (Garteno.DataSchema.signalingType_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.DSDBM_UI_CALL].Fields["SignallingType"].get_ValueLong(recordNumber);
                        // Sidetones are allowed for None or DTMF signalling only.
                        return signalingType == Garteno.DataSchema.signalingType_t.None || signalingType == Garteno.DataSchema.signalingType_t.DTMF;
                    }

                case "INCLUDEPTTSIGNALLINGWITHPTT_T9K":
                case "INCLUDEPTTSIGNALLINGWITHEPTT1_T9K":
                case "INCLUDEPTTSIGNALLINGWITHEPTT2_T9K":

                    {
                        // All three PTT signalling inclusion flags depend on PTT signalling being
                        // set up for this record.
                        return TierSupport.gobjLocalTier.ChannelProfiles.IsPttSignallingConfigured(tier.CurrentProvider, recordNumber);
                    }


                case "ANISUPPRESSIONTIME_T9K":
                    {
                        // ANI suppression time also needs the PTT signalling to be aimed at ANI.
                        return TierSupport.gobjLocalTier.ChannelProfiles.IsPttSignallingConfiguredToAni(tier.CurrentProvider, recordNumber);
                    }


                //Begin ODGI 16 Way Position
                case "DSDBM_16_WAY_POSITION":
                case "DSDBM_16_WAY_CHANNEL_LABEL":
                case "DSDBM_16_WAY_POINTER_1":
                case "DSDBM_16_WAY_CHANNEL_ID":

                    {
                        // The 16-way position, label, pointer and channel ID share one selector
                        // helper, which receives uiid.
                        return TierSupport.gobjLocalTier.Selectors.OnGetEnabledState(tier, uiid, recordNumber);
                    }

                //BEGIN Manta specific

                //3-Way Switch Fields - ODGI Channel
                case "DSDBM_3WAY_SWITCH_ENABLED_STATE_A":
                case "DSDBM_3WAY_SWITCH_ENABLED_STATE_B":
                case "DSDBM_3WAY_SWITCH_ENABLED_STATE_C":
                case "DSDBM_3WAY_SCANNING_ZONEID":
                case "DSDBM_3WAY_SCANNING_GROUP_NUMBER":

                    {
                        // These read BIG_ZONE record 1 and need the 3-way assignment to be
                        // Portable.
                        return (Garteno.DataSchema.iohp16WayAssigmnent_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.BIG_ZONE].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1) == Garteno.DataSchema.iohp16WayAssigmnent_t.Portable;

                    }

                //------Disable Unsupported Fields for mobile Tier------
                case "DSDBM_3WAY_KEYTYPE":
                case "DSDBM_16WAY_KEYTYPE":
                    {
                        // On mobile tiers both key-type fields are reset to Unknown in record 1,
                        // whichever of the two was asked about, and then disabled. Asking about
                        // either field therefore changes stored data.
                        if (XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName))
                        {
                            tier.CurrentProvider.Field("DSDBM_3WAY_KEYTYPE").set_ValueLong(1, (int)Garteno.DataSchema.keyTypeRS_t.Unknown);

                            tier.CurrentProvider.Field("DSDBM_16WAY_KEYTYPE").set_ValueLong(1, (int)Garteno.DataSchema.keyTypeRS_t.Unknown);

                            return false;
                        }
                        else
                        {
                            // Compares uiid as passed, not upper-cased. Only the exact upper-case
                            // name reaches this branch; any other casing falls to the else and
                            // returns true.
                            if (uiid == "DSDBM_3WAY_KEYTYPE")
                            {
                                Garteno.DataSchema.iohp_portable3WayAssignment_t k3WayAssignment = (Garteno.DataSchema.iohp_portable3WayAssignment_t)tier.CurrentProvider.Items[(int)Garteno.DataSchema.partition_t.BIG_ZONE].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1);

                                // The 3-way key type is enabled unless BIG_ZONE assigns the
                                // selector to one or two JEP selectors.
                                return ((k3WayAssignment != Garteno.DataSchema.iohp_portable3WayAssignment_t.JEP_1_SELECTOR) && (k3WayAssignment != Garteno.DataSchema.iohp_portable3WayAssignment_t.JEP_2_SELECTORS));
                            }
                            else
                            {
                                return true;
                            }
                        }

                    }

                case "DSDBM_FUNCTIONKEY4_KEYTYPE":
                    {
                        // Three tier families keep function key 4. Any other tier has the field
                        // reset to Unknown in record 1 before it is disabled.
                        if (XpaCore.CommonGlobals.IsDmrProgTier(tier.CurrentTierInfo.TierName) || XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) || XpaCore.CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName))
                        {
                            return true;

                        }
                        else
                        {
                            tier.CurrentProvider.Field("DSDBM_FUNCTIONKEY4_KEYTYPE").set_ValueLong(1, (int)Garteno.DataSchema.keyTypeRS_t.Unknown);

                            return false;

                        }
                    }

                case "RESUMESCANWHENPUTONHOOK_T9K":
                case "DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION":

                    {

                        // Only mobile tiers can enable these, and only while off-hook scanning is
                        // not enabled for this record.
                        if (XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName))
                        {
                            return !TierSupport.gobjLocalTier.ScanGroups.IsOffHookScanningEnabled(tier.CurrentProvider, recordNumber);
                        }
                        else
                        {
                            return false;
                        }

                    }


                case "OFFHOOKSCAN_T9K":
                    {
                        // Off-hook scan is offered purely by tier family.
                        return XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName);
                    }

                case "NOISEBLANKER_T9K":
                case "DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED":

                    {
                        return TierSupport.gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(tier.CurrentProvider);
                    }


                case "CONFIDENCETONES":
                    //Begin Tones

                    {
                        // The confidence tones are disabled while their level is set to the
                        // indicator level.
                        return !TierSupport.gobjLocalTier.Tones.IsConfidenceTonesLevelSetToIndicatorLevel(tier.CurrentProvider);
                    }


                case "CALLIDS":

                    {
                        // Call IDs, status IDs and talkgroups each follow whether their list
                        // exists in the provider.
                        return TierSupport.gobjLocalTier.CallLists.ListExists(tier.CurrentProvider);

                    }


                case "STATUSIDS":
                    {
                        return TierSupport.gobjLocalTier.StatusLists.ListExists(tier.CurrentProvider);
                    }


                case "TALKGROUPS":
                    {
                        return TierSupport.gobjLocalTier.Talkgroups.ListExists(tier.CurrentProvider);
                    }


                //Status Send Options

                case "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION":

                    //Tx Destination for during dialling

                    {
                        // The status-send fields each call their own status-send helper with this
                        // record.
                        return TierSupport.gobjLocalTier.StatusSendOptions.TxDestinationEnabled(tier.CurrentProvider, recordNumber);
                    }

                case "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST":

                    { //        Destination Individual Address
                        return TierSupport.gobjLocalTier.StatusSendOptions.StrappedIndividualDestEnabled(tier.CurrentProvider, recordNumber);
                    }

                case "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE":

                    { //        Send to ALL Groups
                        // TX enable and RX enable share one helper, so they always switch
                        // together.
                        return TierSupport.gobjLocalTier.StatusSendOptions.StatusUpdateRxTxEnabled(tier.CurrentProvider, recordNumber);

                    }

                case "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE":

                    { //        Supress Rx Display
                        return TierSupport.gobjLocalTier.StatusSendOptions.StatusUpdateRxTxEnabled(tier.CurrentProvider, recordNumber);
                    }

                case "DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED":

                    {
                        return TierSupport.gobjLocalTier.StatusSendOptions.StatusSendOptionsEnabled(tier.CurrentProvider, recordNumber);
                    }

                case "DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED":

                    {
                        // Confirmation of individual calls follows the call-list helper's TX
                        // check.
                        return TierSupport.gobjLocalTier.CallLists.IsIndividualCallTxEnabled(tier.CurrentProvider, recordNumber);
                    }



                case "DSDBM_SCAN_THRESHOLD_HARD":
                case "DSDBM_SCAN_THRESHOLD_CITY":
                case "DSDBM_SCAN_THRESHOLD_COUNTRY":
                    {
                        // The three scan thresholds can be edited only when the calibrated
                        // thresholds are overridden in record 1.
                        return (Garteno.DataSchema.dsdbm_enable_t)tier.CurrentProvider.Field("DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS").get_ValueLong(1) == Garteno.DataSchema.dsdbm_enable_t.Enabled;
                    }

                //BEGIN Audible Indicators

                case "DSDBM_AUDIBLE_INDICATORS_OPTION":
                    {
                        // Each of these two options has its own helper: indicator choice for this
                        // record, and mic sensitivity for the whole provider.
                        return TierSupport.gobjLocalTier.AudibleIndicators.CanSelectIndicatorOption(tier.CurrentProvider, recordNumber);
                    }

                case "DSDBM_MIC_SENSITIVITY_LEVEL":
                    {
                        return TierSupport.gobjLocalTier.Audio.IsProgrammableMicSensitivityEnabled(tier.CurrentProvider);
                    }

                //BEGIN GPS

                case "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL":
                case "DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR":
                case "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT":
                case "DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK":
                case "DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST":
                case "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME":
                case "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX":
                case "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL":
                case "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD":
                case "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD":
                case "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP":
                case "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE":
                case "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST":
                case "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD":
                    {
                        Boolean IsProfileEnabled;

                        // Every report-trigger profile field listed follows GPS availability
                        // alone.
                        IsProfileEnabled = TierSupport.gobjLocalTier.GPS.IsGpsAvailable(tier.CurrentProvider);

                        return IsProfileEnabled;
                    }


                case "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION":
                    {

                        // Randomisation also needs periodic reporting for this record. Without
                        // GPS, the break gives false.
                        if (TierSupport.gobjLocalTier.GPS.IsGpsAvailable(tier.CurrentProvider))

                        {
                            return TierSupport.gobjLocalTier.GPS.IsPeriodicReportingEnabled(tier.CurrentProvider, recordNumber);

                        }

                        break;
                    }
                case "AUTODISTANCESPEEDTHRESHOLDS":
                    {
                        // Distance and speed thresholds need GPS and an existing trigger profile.
                        if (TierSupport.gobjLocalTier.GPS.IsGpsAvailable(tier.CurrentProvider))
                        {
                            return TierSupport.gobjLocalTier.GPS.ProfileExists(tier.CurrentProvider);
                        }

                        return false;
                    }

                case "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID":

                    {
                        {
                            // The last argument is true here and false for the AVL ID below, so
                            // the helper can tell the two fields apart.
                            return TierSupport.gobjLocalTier.ChannelProfiles.IsGpsReportingEnabledForProfile(tier.CurrentProvider, recordNumber, TierSupport.gobjLocalTier.GPS, true);
                        }
                    }
                //Manta specific

                case "DSDBM_NETWORK_AVL_ID":

                    {
                        return TierSupport.gobjLocalTier.ChannelProfiles.IsGpsReportingEnabledForProfile(tier.CurrentProvider, recordNumber, TierSupport.gobjLocalTier.GPS, false);
                    }

                case "DSDBM_SYNC_CLOCK_FROM_GPS":
                    {
                        // Clock sync from GPS is decided by the clock helper.
                        return TierSupport.gobjLocalTier.Clock.ShouldSyncRtcFromGpsBeEnabled(tier.CurrentProvider);
                    }

                //Network

                case "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING":
                    {
                        // Uninhibit via programming follows the specifications helper.
                        return TierSupport.gobjLocalTier.RadioSpecifications.IsAllowProgModeWhileInhibitedEnabled(tier.CurrentProvider);
                    }


                // DSDBM_UPLINK
                case "DSDBM_TRU_ENTITY_ID":
                case "DSDBM_TRU_GROUP_ENTITY_ID":
                case "DSDBM_TRU_PROFILE_NAME": //DSDBM_TRU_ENTITY_PROFILE


                case "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1":
                case "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2":
                case "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3":
                case "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4":
                case "DSDBM_TRU_SERVER_PORT":
                case "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1":
                case "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2":
                case "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3":
                case "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4":
                case "DSDBM_TRU_SERVER_MULTICAST_PORT":
                case "DSDBM_TRU_PUTFILE_REPEAT_INTERVAL":
                case "DSDBM_TRU_TRANSFER_TIMEOUT":
                case "DSDBM_TRU_UPLINK_USAGE":
                case "DSDBM_NETWORK_TRU_PROFILE_ID":
                case "DSDBM_WIFI_TRU_PROFILE_ID":
                    {
                        // All uplink server, profile, port and timing fields follow the single
                        // OTAP check.
                        return TierSupport.gobjLocalTier.Otap.IsOtapEnabled(tier.CurrentProvider);
                    }

                case "DSDBM_PPP_TRU_PROFILE_ID":
                    {
                        // The PPP profile needs OTAP and a PPP serial port; without OTAP, the
                        // break gives false.
                        if (TierSupport.gobjLocalTier.Otap.IsOtapEnabled(tier.CurrentProvider))
                        {
                            return TierSupport.gobjLocalTier.Ppp.IsPppSerialPortEnabled(tier.CurrentProvider);
                        }

                        break;
                    }


                case "DSDBM_STATUSID_CTRL_STATUS_RX":
                case "DSDBM_STATUSID_CTRL_STATUS_TX":

                    {
                        // RX and TX control status follow whether a control status type is set for
                        // this record.
                        return TierSupport.gobjLocalTier.StatusLists.IsControlStatusTypeSet(tier.CurrentProvider, recordNumber);
                    }


                case "DIGITALIOACTION":
                case "DIGITALIOACTIVESTATE":
                case "DIGITALIODEBOUNCETIME":
                case "DIGITALIOSIGNALTYPE":
                case "DIGITALIOMIRROREDTO":
                case "DSDBM_DIGIO_OP_MODE":
                case "DIGITALIOLABEL":
                    {
                        // All digital IO fields pass uiid to the programmable-IO helper.
                        return TierSupport.gobjLocalTier.ProgIO.GetEnabledStateByUIID(tier, uiid, recordNumber);
                    }

                //PA Speaker
                case "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA":
                    {
                        // The adjustable PA option follows the PA speaker check, and the volume
                        // scale below follows the adjustable-PA check, forming a two-step chain.
                        return TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider);
                    }


                case "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE":
                    {
                        return TierSupport.gobjLocalTier.PASpeaker.IsAdjustablePAEnabled(tier.CurrentProvider);
                    }
                //End PA Speaker

                //Voice Annuciation

                case "DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE":
                    {
                        // The initial state is editable when annunciation is on and persistence is
                        // off.
                        if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider))
                        {
                            return !TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationPersistentStateEnabled(tier.CurrentProvider);
                        }

                        return false;

                    }

                case "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE":
                    {
                        if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider))
                        {
                            // The persist state is its mirror: with annunciation on, each of the
                            // pair is editable only while the other is off. For example, initial
                            // on and persist off leaves the initial state editable and disables
                            // persist.
                            return !TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationInitialStateEnabled(tier.CurrentProvider);
                        }

                        return false;
                    }

                case "DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP":
                case "DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP":
                    {
                        if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider))
                        {
                            // Startup announcements need annunciation on plus either the initial
                            // or the persistent state set.
                            if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationInitialStateEnabled(tier.CurrentProvider))
                            {
                                return true;
                            }

                            return TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationPersistentStateEnabled(tier.CurrentProvider);
                        }

                        return false;
                    }

                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                case "DSDBM_CHANNEL_VA_FILENAME":
                    {
                        // Battery announcement files and the channel file need only annunciation
                        // to be on.
                        return TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider);
                    }

                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                    {
                        // Each play button is enabled only when its announcement exists for the
                        // record.
                        return TierSupport.gobjLocalTier.VoiceAnnunciation.AnnunciationExists(tier, uiid, recordNumber);
                    }

                //Voice Annuciation

                case "POWERONMODE":
                    {
                        // Power-on mode applies only to mobile tiers; any other tier breaks to
                        // false.
                        if (XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName))
                        {
                            return TierSupport.gobjLocalTier.Startup.IsOnOffButtonEnabled(tier.CurrentProvider);
                        }

                        break;
                    }

                case "RESETONERROR":
                case "DSDBM_SPECS_AUTO_POWER_DOWN_TIMER":

                    {
                        // Reset-on-error and the auto power-down timer use the same on/off helper
                        // without the mobile check.
                        return TierSupport.gobjLocalTier.Startup.IsOnOffButtonEnabled(tier.CurrentProvider);
                    }


                case "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI":

                    {
                        // The individual-call maximum is decided by the radio-unit helper for this
                        // record.
                        return TierSupport.gobjLocalTier.RadioUnitId.ShouldIndividualCallMaxBeEnabled(tier.CurrentProvider, recordNumber);
                    }





                case "DSDBM_RADIO_LOGGING_KEY_PRESSES":
                    {
                        // Logging of key presses is decided by the serial-port helper.
                        return TierSupport.gobjLocalTier.SerialPortSettings.ShouldRadioLoggingKeyPressesBeEnabled(tier.CurrentProvider);
                    }



                default:
                    {
                        // Any identifier not listed above gets the delegate validator's answer, in
                        // its original casing.
                        return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
                    }


            }


            // Reached only by cases that break, so each such case means disabled.
            return false;
        }


    }
}
