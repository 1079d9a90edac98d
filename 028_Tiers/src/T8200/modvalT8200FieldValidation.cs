/*
 * Decides whether a new value for one field may be stored, given the field's UI identifier, the
 * new value, the current record of the screen's primary table, the calling tier and that tier's
 * delegate. ValidatingByUIID upper-cases the identifier and switches on it. Most cases hand the
 * value to a feature handler reached through TierSupport.gobjLocalTier, and unknown identifiers go
 * to the delegate tier's validator. Many cases also write into the tier's current provider,
 * refilter displayed data or ask the user through tier.Messenger, so a validation call can change
 * stored data as well as judge it. For scan-group fields on scan groups whose ScanType is 2,
 * ValidateInZoneScanGroup then copies the new value into the in-zone scan parameters.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using XpaCore;
using XpaCore.CommonTier;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Garteno.Utilities.TMS;
using Tiers.T8200.Tones;

namespace Tiers.T8200
{
    /// <summary>
    /// Both members are static and share no fields, so every piece of state comes from the tier,
    /// its provider and the shared TierSupport.gobjLocalTier object. ValidatingByUIID is the public
    /// entry point. ValidateInZoneScanGroup is its private helper, called only for scan-group
    /// identifiers and only after the caller has checked the scan type.
    /// </summary>
    static class modvalT8200FieldValidation
    {

        /// <summary>
        /// Validation routine for auto-generated interface.
        /// </summary>
        public static bool ValidatingByUIID(
            string uiid, ref object value, 
            int recordNumber, Types.Itier tier, Types.Itier delegateTier)
        {
            //Input parameters:
            //    UIID - ID of the field whose value is changing
            //    Value - the new value for the field
            //    RecordNumber -  The current record for the primary table on the current screen
            //    tier: the tier calling this procedure
            //    DelegateTier: the delegate for the tier calling this procedure
            //Output parameters: None
            //Function returns: whether the value is valid

            // Local variables
            object varOldValue = null;
            // Holds the resource text of a prompt or warning just before it is shown through
            // tier.Messenger.MsgBox. Only the signalling-type, status-label, patch-label,
            // scan-type and AVL cases fill it.
            string msg = String.Empty;
            // Emergency-channel cases pass these zone and channel numbers to CheckEmCalloutSetting
            // and CheckANISetting as the fourth and fifth arguments. EMCHANNELTYPE passes zeros in
            // their place and puts the type in the sixth argument instead.
            int intOldChannel = 0;
            int intNewChannel = 0;
            int intZone = 0;
            // GetEmChannelInfo stores the cycling type, repeat count and cycle time here before an
            // emergency zone or channel change. If the change is refused, SetEmChannelInfo writes
            // them back, so a failed edit does not leave altered cycling settings behind.
            int intEmCyclingType = 0;
            int intEmCyclingNumberRepeats = 0;
            int intEmCyclingCycleTime = 0;
            // Both ANN unit-id cases reuse this variable for the current MPT network id. They read
            // it from record 1 of the MPT network item and pass it to ValidateANNUnitID.
            int intPrev = 0;

            //Local references to tier attributes
            Types.Iprovider p = tier.CurrentProvider;

            // Valid starts as true. Cases that only perform side effects and then break, such as
            // DSDBM_MPT_BACKGROUND_HUNT, DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR or disabling a
            // diagnostics bit, therefore accept the value without setting Valid themselves.
            bool Valid = true;
            // Upper-casing with the invariant culture makes the match independent of how the
            // caller spells the identifier and of the current locale. Every case label must
            // therefore be written in upper case. An identifier that matches no label reaches the
            // default case unchanged.
            switch (uiid.ToUpperInvariant())

            {

                // A band change passes through zone channels, trunked channel blocks, TDMA and
                // then compliance. Each step runs only while all earlier steps succeeded, so the
                // first refusal stops the chain. The same okFlag is passed by ref to all three
                // OnChangeBand calls, so a flag set by one handler is seen by the next.
                case "BAND_T9K":
                    {
                        Boolean okFlag = false;
                        Valid = TierSupport.gobjLocalTier.ZoneChannels.OnChangeBand(tier, Convert.ToInt32(value), recordNumber, ref okFlag);
                        if (Valid)
                        {
                            Valid = TierSupport.gobjLocalTier.TrunkedChannelBlocks.OnChangeBand(tier, Convert.ToInt32(value), recordNumber, ref okFlag);
                        }
                        // The TDMA hook is skipped when the partition has no TDMA channel item, so
                        // a band change on data without TDMA channels never touches that table.
                        // The compliance check below still runs in that case.
                        if (((Types.IPartitionReader)tier.CurrentProvider).Items.Exists((int)Types.dsdbm_items_main.DSDBM_TDMA_CHANNEL))
                        {
                            if (Valid)
                            {
                                Valid = TierSupport.gobjLocalTier.TDMA.OnChangeBand(tier, Convert.ToInt32(value), recordNumber, ref okFlag);
                            }
                        }
                        if (Valid)
                        {
                            // Unlike the earlier steps, this one casts value directly to the band
                            // enum instead of converting it. An unboxing cast like this only
                            // succeeds when the boxed value is that enum or its underlying integer
                            // type.
                            Valid = TierSupport.gobjLocalTier.Compliance.ValidateBandChange(tier.CurrentProvider, tier.Messenger, (Garteno.DataSchema.pcapps_radiobands_t)value);
                        }
                            break;
                    }

                // The generic delegate check runs first and may rewrite value. The selectors are
                // told about the new channel id only after the delegate accepts it.
                case "CHANNELID_T9K":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Selectors.OnChangeChannelId(tier, uiid, Convert.ToInt32(value), recordNumber);
                    }
                    break;

                // Unlike CHANNELID_T9K, the scan group id bypasses the delegate. The selectors'
                // answer alone decides the result.
                case "GROUPID_T9K":
                    Valid = TierSupport.gobjLocalTier.Selectors.OnChangeScanGroupId(tier, uiid, Convert.ToInt32(value), recordNumber);
                    break;

                // Here value is the channel record being navigated to. After the delegate accepts
                // it, the fixed-format selcall calls and then the DTMF channel presets are
                // refiltered for that channel number, and a failure in either refuses the
                // navigation.
                case "CURRENTCHANNELNR":
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber) == false)
                    {
                        return false;
                    }
                    Valid = TierSupport.gobjLocalTier.SelcallChannelPresets.UpdateFilteredFixedFormatCalls(tier, Convert.ToInt32(value), false);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.DTMF.UpdateFilteredChannelPresets(tier, Convert.ToInt32(value));
                    }
                    break;

                // Packet size and modulation scheme are validated as a pair on the same TDMA
                // channel record. When the size changes, the scheme already stored for this record
                // is read, and ValidatePacketSize receives the scheme first and the new size
                // second.
                case "DSDBM_TDMA_CHANNEL_PACKET_SIZE":
                    int modScheme = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_TDMA_CHANNEL].Fields[Types.dsdbm_tdmachan_Fields.DSDBM_TDMA_MOD_SCHEME.ToString()].get_ValueLong(recordNumber);
                    return TierSupport.gobjLocalTier.TDMA.ValidatePacketSize(tier, modScheme, Convert.ToInt32(value));

                // This is the reverse of the packet-size case. The stored packet size is read, and
                // ValidatePacketSize receives the new scheme and the stored size in the same
                // argument order as above. The scheme itself is checked by
                // ValidateModulationScheme only if the pair is accepted; a refused pair breaks out
                // with Valid false.
                case "DSDBM_TDMA_MOD_SCHEME":
                    int packetSize = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_TDMA_CHANNEL].Fields[Types.dsdbm_tdmachan_Fields.DSDBM_TDMA_CHANNEL_PACKET_SIZE.ToString()].get_ValueLong(recordNumber);
                    Valid = TierSupport.gobjLocalTier.TDMA.ValidatePacketSize(tier, Convert.ToInt32(value), packetSize);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.TDMA.ValidateModulationScheme(tier, Convert.ToInt32(value), recordNumber);

                // A bandwidth change is handed to the TDMA handler whole, and its result is final.
                case "DSDBM_TDMA_CHANNEL_BANDWIDTH":
                    return TierSupport.gobjLocalTier.TDMA.OnChangeChannelBandwidth(tier, Convert.ToInt32(value), recordNumber);

                // The RX and TX frequencies share ValidateFrequency, which takes value by ref and
                // may rewrite it. An RX change ends with that result. A TX change that passes then
                // goes on to the FCC check.
                case "DSDBM_TDMA_CHANNEL_RX_FREQ_UI":
                case "DSDBM_TDMA_CHANNEL_TX_FREQ_UI":
                    Valid = TierSupport.gobjLocalTier.TDMA.ValidateFrequency(tier, uiid, recordNumber, ref value);
                    if ((Valid == false) || (CommonGlobals.EqualsIgnoreCaseInvariant(uiid, Types.dsdbm_tdmachan_Fields.DSDBM_TDMA_CHANNEL_TX_FREQ_UI.ToString()) == false))
                    {
                        break;
                    }
                    // The TX power level stored for this record is cast to the power-level enum
                    // and paired with the new, possibly rewritten, TX frequency. The TDMA cases
                    // pass true as the last argument of CheckFccCompliancy, while the TXFREQ_T9K
                    // and TXPOWER_T9K cases pass false.
                    Garteno.DataSchema.cpcmch_powerLevel_t txPowerLevel = (Garteno.DataSchema.cpcmch_powerLevel_t)((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_tdmachan_Fields.DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL.ToString()).get_ValueLong(recordNumber);
                    return TierSupport.gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, Convert.ToDouble(value), txPowerLevel, recordNumber, true);

                case "DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL":
                    double freq = Convert.ToDouble(((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_tdmachan_Fields.DSDBM_TDMA_CHANNEL_TX_FREQ_UI.ToString()).get_ValueString(recordNumber));
                    return TierSupport.gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, freq, (Garteno.DataSchema.cpcmch_powerLevel_t)value, recordNumber, true);

                case "TXFREQ_T9K":

                    // The delegate check runs first and may rewrite value. The FCC check then uses
                    // the possibly rewritten frequency together with the TXPOWER_T9K level stored
                    // for this record.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    Garteno.DataSchema.cpcmch_powerLevel_t powerLevel = (Garteno.DataSchema.cpcmch_powerLevel_t)((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_items_main_Fields.TXPOWER_T9K.ToString()).get_ValueLong(recordNumber);
                    return TierSupport.gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, Convert.ToDouble(value), powerLevel, recordNumber, false);

                case "TXPOWER_T9K":
                    // The stored TXFREQ_T9K text of this record is read and parsed with the
                    // current culture, so it can be checked against the proposed power level.
                    double frequency = Convert.ToDouble(((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_items_main_Fields.TXFREQ_T9K.ToString()).get_ValueString(recordNumber));

                    // The checks run in this order: the FCC check with the stored frequency, then
                    // the conventional/P25 power-level compliance rule, and finally the delegate.
                    // The delegate runs only when both earlier checks pass, and its answer then
                    // becomes the result.
                    if (TierSupport.gobjLocalTier.ChannelUtils.CheckFccCompliancy(tier, frequency, (Garteno.DataSchema.cpcmch_powerLevel_t)value, recordNumber, false) == false)
                    {
                        Valid = false;
                    }
                    else
                    {
                        Valid = TierSupport.gobjLocalTier.Compliance.ValidatePowerLevelChangeConvOrP25(tier, (Garteno.DataSchema.cpcmch_powerLevel_t)value, recordNumber);
                    }

                    if (Valid == false)
                    {
                        break;
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

                case "DSDBM_MPT_TRK_TX_POWER":
                    // MPT trunked power and APCO trunked power each go straight to their own
                    // compliance routine. The delegate is not consulted. The APCO call takes no
                    // record number.
                    return TierSupport.gobjLocalTier.Compliance.ValidatePowerLevelChangeMpt(tier, (Garteno.DataSchema.cpcmch_powerLevel_t)value, recordNumber);

                case "DSDBM_APCO_TRUNKED_POWER_LEVEL":
                    return TierSupport.gobjLocalTier.Compliance.ValidatePowerLevelChange(tier, (Garteno.DataSchema.cpcmch_powerLevel_t)value, false);

                // A zone switch runs in a fixed order. The selectors are told first. Scan group 1
                // is then selected and its members loaded. Next the channels are refiltered for
                // the new zone and the grid is sorted. Finally, when a 16-way selector item
                // exists, the selectors and the 3-way selector are told about the new zone.
                case "CURRENTZONENR":
                    // Before updating anything else, update the controlselector's current channel
                    TierSupport.gobjLocalTier.Selectors.OnPreChangeZone(tier, Convert.ToInt32(value));

                    if (Valid == true)
                    {
                        // Set the current scan group to the first one in that zone.
                        ((Types.IPartitionReader)tier.CurrentProvider).get_Field("CurrentScanGroup").set_ValueLong(1, 1);
                        TierSupport.gobjLocalTier.ScanGroups.UpdateActiveGroupMembers(tier, 1);
                    }
                    // Now update channel to correct one for the zone
                    Valid = TierSupport.gobjLocalTier.ZoneChannels.UpdateFilteredChannels(tier, Convert.ToInt32(value), true);

                    if (Valid == true)
                    {
                        // Sort (and ONLY sort) the grid by their position within the zone.
                        TierSupport.gobjLocalTier.ZoneChannels.SortZones(tier);
                    }

                    // These post-change selector notifications run whether or not the refilter
                    // succeeded, provided the partition holds a 16-way selector item.
                    if (((Types.IPartitionReader)tier.CurrentProvider).Items.Exists((int)Types.dsdbm_items_main.DSDBM_16WAY_SELECTOR))
                    {
                        TierSupport.gobjLocalTier.Selectors.OnPostChangeZone(tier, Convert.ToInt32(value));
                        TierSupport.gobjLocalTier.ThreeWaySelector.OnChangeZone(tier);
                    }

                    break;

                case "CHANNELLABEL":
                    // Channel labels and zone labels each have their own check in ZoneChannels.
                    // Only the zone-label check also receives the record number.
                    return TierSupport.gobjLocalTier.ZoneChannels.ValidateChannelOrGroupLabel(tier, Convert.ToString(value));

                case "ZONELABEL":
                    return TierSupport.gobjLocalTier.ZoneChannels.ValidateZoneLabel(tier, Convert.ToString(value), recordNumber);

                // ZONEID is always refused here, so it cannot be changed through this validation
                // path.
                case "ZONEID":
                    return false;

                // The group's first channel is checked against the global presets, and then the
                // scan-group member references are repointed to the new value. Only if both
                // succeed does ZoneUtilities.UpdateChannelID run, and its result is returned.
                case "DSDBM_GROUP_CHANNEL_NR":
                    Valid = TierSupport.gobjLocalTier.GlobalPresets.ValidateGroupFirstChannel(tier, recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(tier, value, recordNumber);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, Convert.ToInt32(value), recordNumber);

                // The dialling scheme is checked by the MPT conventional channels first and by
                // fleet identity second. The last step then checks every highest fleet number in
                // the five-digit lookup against the new scheme, which is passed as an integer.
                case "DSDBM_MPT_DIALLING_SCHEME":
                    Valid = TierSupport.gobjLocalTier.MPTConventionalChannels.OnChangeDiallingScheme(tier, Convert.ToInt32(value), recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.FleetIdentity.ValidateDiallingScheme(tier, (Garteno.DataSchema.dsdbm_diallingScheme_t)value, recordNumber);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.FiveDigitLookup.ValidateAllHighestFleetNumber(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_FLEET_INDIVIDUAL_NUM":
                    // Fleet individual and group numbers are checked by FleetIdentity using the
                    // new integer and this record. The delegate is not consulted.
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateFleetIndNum(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM":
                    // The high individual number is checked against the dialling scheme currently
                    // stored for this record. That scheme is fetched first and passed in as the
                    // last argument.
                    Garteno.DataSchema.dsdbm_diallingScheme_t dn = TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, recordNumber);
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateFleetHighIndividualNum(tier, Convert.ToInt32(value), recordNumber, dn);

                case "DSDBM_MPT_FLEET_GROUP_NUMBER":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateFleetGroupNum(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER":
                    // A zero high group number first calls ValidateZeroDependency on the fleet
                    // group number field of this record, for its effects only.
                    // ValidateFleetHighGroupNum then decides the result for every value, zero
                    // included.
                    if (Convert.ToInt32(value) == 0)
                    {
                        Valid = true;
                        TierSupport.gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNumber, Types.dsdbm_items_main_Fields.DSDBM_MPT_FLEET_GROUP_NUMBER.ToString(), false);
                    }
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateFleetHighGroupNum(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ANN_NUMBERING_MODEL":
                    // The ANN numbering model is cast directly to its enum. The prefix start and
                    // stop, FPP and MEP fields that follow each have their own FleetIdentity check
                    // on this record.
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateANNNumberingModel(tier, (Garteno.DataSchema.dsdbm_annNumberingModel_t)value, recordNumber);

                case "DSDBM_MPT_ANN_PREFIX_START":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidatePrefixStart(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ANN_PREFIX_STOP":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidatePrefixStop(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ANN_FPP":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateFPP(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ANN_MEP":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateMEP(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_PRIME_DESPATCHER_NUMBER":
                    // The dispatcher number check receives no record number. The emergency
                    // address, prefix and ident checks that follow all work on the current record.
                    return TierSupport.gobjLocalTier.FleetParameters.ValidateDespatcherNum(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    return TierSupport.gobjLocalTier.FleetParameters.ValidatePrimEmergAddNum(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX":
                    return TierSupport.gobjLocalTier.FleetParameters.ValidatePrimeEmergPrefix(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                    return TierSupport.gobjLocalTier.FleetParameters.ValidatePrimeEmergAddIdent(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT":
                    // The normal and emergency call time limits share ValidateCallTimeLimit, which
                    // receives only the new value and no record number.
                    return TierSupport.gobjLocalTier.FleetParameters.ValidateCallTimeLimit(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT":
                    return TierSupport.gobjLocalTier.FleetParameters.ValidateCallTimeLimit(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_RADIO_UNIT_ID_UI":
                    // The radio unit id, the individual and group call ranges, and the group
                    // number, prefix, ident and selection fields each go to their own RadioUnitId
                    // check with the new integer and this record.
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateRadioUnitID(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateIndCallMin(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateIndCallMax(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_GROUP_CALL_MIN_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupCallMin(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_GROUP_CALL_MAX_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupCallMax(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_GROUP_NUMBER":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupNum(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_GROUP_PREFIX_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupPrefix(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_GROUP_IDENT_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupIdent(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_GROUP_SELECT":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupAttributes(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_USER_GROUP_SELECT":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateUserGroupSelect(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE":
                    // The acquisition checks receive uiid so that a single handler can tell which
                    // field is being checked. The authorisation type is cast directly to its enum.
                    // The home zone check takes no record number.
                    return TierSupport.gobjLocalTier.Acquisition.ValidateAcqAuthType(tier, (Garteno.DataSchema.dsdbm_acquisitionAuthorisationType_t)value, uiid, recordNumber);

                case "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateAcqAuthCode(tier, Convert.ToInt32(value), uiid, recordNumber);

                case "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateNddFieldLength(tier, Convert.ToInt32(value), uiid, recordNumber);

                case "DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateNddValue(tier, Convert.ToInt32(value), uiid, recordNumber);

                case "DSDBM_MPT_HOME_ZONE":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateHomeZone(tier, Convert.ToInt32(value), uiid);

                case "DSDBM_MPT_TRK_START_CHANNEL_UI":
                    // The start and stop channels of a trunked block are checked separately, each
                    // with the new integer and this record.
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateChannelStart(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_TRK_RX_FREQ_UI":
                case "DSDBM_MPT_TRK_TX_FREQ_UI":
                    // RX and TX frequencies, and likewise the RX and TX spacings, share a handler
                    // that takes value by ref. The handler can therefore store an adjusted form of
                    // what was typed.
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateTrkFrequency(tier, uiid, ref value, recordNumber);

                case "DSDBM_MPT_TRK_RX_CHAN_SPACE_UI":
                case "DSDBM_MPT_TRK_TX_CHAN_SPACE_UI":
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateSpacing(tier, uiid, ref value, recordNumber);

                case "DSDBM_MPT_TRK_STOP_CHANNEL_UI":
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateChannelStop(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_COMPANDING":
                    // COMPANDING and ANR exclude each other. Each case passes its own name and the
                    // other field's name to the tier's own validator, not the delegate, so turning
                    // one on is checked against the stored value of the other.
                    return tier.Validator.Validator.ValidateMutualExclusiveFields("DSDBM_MPT_COMPANDING",
                        Types.dsdbm_items_main_Fields.DSDBM_MPT_ANR.ToString(), Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ANR":
                    return tier.Validator.Validator.ValidateMutualExclusiveFields("DSDBM_MPT_ANR",
                        Types.dsdbm_items_main_Fields.DSDBM_MPT_COMPANDING.ToString(), Convert.ToInt32(value), recordNumber);

                // Here value is a record number in the signalling-system item. For example,
                // navigating to record 3 reads SignalSystemId at record 3 to refilter the network
                // preset calls, and then refilters the home status labels using the record number
                // 3 itself.
                case "CURRENTSELCALLNUMBER":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    int sigSysId;
                    sigSysId = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SIGNALLING_SYSTEM].Fields[Types.ssys_sigsysList_Fields.SignalSystemId.ToString()].get_ValueLong(Convert.ToInt32(value));
                    Valid = TierSupport.gobjLocalTier.SelcallNetworkPresets.UpdateFilteredPresetCalls(tier, sigSysId);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Statuses.UpdateFilteredHomeStatusLabels(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_NETWORK_IDENTITY_CODE":
                    // The network identity code and network type are checked by TrunkedNetwork.
                    // The network type is cast directly to its enum and passed together with its
                    // own field name.
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateNIC(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_NETWORK_TYPE":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateNetworkType(tier, (Garteno.DataSchema.dsdbm_networkSignalling_t)value,
                        Types.dsdbm_mpt1327netWork_Fields.DSDBM_MPT_NETWORK_TYPE.ToString(), recordNumber);

                case "DSDBM_MPT_LA":
                    // LA, LZ and LSIL share ValidateFieldLength. The field name passed in tells
                    // the shared routine which of the three is being checked.
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateFieldLength(tier, Convert.ToInt32(value),
                        Types.dsdbm_mpt1327netWork_Fields.DSDBM_MPT_LA.ToString(), recordNumber);

                case "DSDBM_MPT_LZ":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateFieldLength(tier, Convert.ToInt32(value),
                        Types.dsdbm_mpt1327netWork_Fields.DSDBM_MPT_LZ.ToString(), recordNumber);

                case "DSDBM_MPT_LSIL":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateFieldLength(tier, Convert.ToInt32(value),
                        Types.dsdbm_mpt1327netWork_Fields.DSDBM_MPT_LSIL.ToString(), recordNumber);

                case "DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT":
                    // The non-applicable-from channel is checked by the trunked channel blocks
                    // against this record.
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateNonAppFrom(tier, Convert.ToInt32(value), recordNumber);

                case "SELCALLPRESETCALLLABEL":
                    // Network preset call labels and channel preset call labels are validated by
                    // different preset objects. Both receive the label text and this record.
                    return TierSupport.gobjLocalTier.SelcallNetworkPresets.ValidatePresetLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_PRESET_CALL_LABEL":
                    return TierSupport.gobjLocalTier.SelcallChannelPresets.ValidatePresetLabel(tier, Convert.ToString(value), recordNumber);

                // These are the free-format burst fields: repeat, gap, burst and status for the
                // preset call, ANI, auto-ack and emergency sequences. All of them share one path.
                case "SELCALLPRESETCALLRPTBURST":
                case "SELCALLPRESETCALLGAP1":
                case "SELCALLPRESETCALLBURST1":
                case "SELCALLPRESETCALLGAP2":
                case "SELCALLPRESETCALLBURST2":
                case "SELCALLPRESETCALLGAP3":
                case "SELCALLPRESETCALLBURST3":
                case "SELCALLPRESETCALLGAP4":
                case "SELCALLPRESETCALLSTATUS":
                case "SELCALLANIRPTBURST":
                case "SELCALLANIGAP1":
                case "SELCALLANIBURST1":
                case "SELCALLANIGAP2":
                case "SELCALLANIBURST2":
                case "SELCALLANIGAP3":
                case "SELCALLANIBURST3":
                case "SELCALLANIGAP4":
                case "SELCALLANISTATUS":
                case "SELCALLAUTOACKRPTBURST":
                case "SELCALLAUTOACKGAP1":
                case "SELCALLAUTOACKBURST1":
                case "SELCALLAUTOACKGAP2":
                case "SELCALLAUTOACKBURST2":
                case "SELCALLAUTOACKGAP3":
                case "SELCALLAUTOACKBURST3":
                case "SELCALLAUTOACKGAP4":
                case "SELCALLAUTOACKSTATUS":
                case "SELCALLEMERGENCYRPTBURST":
                case "SELCALLEMERGENCYGAP1":
                case "SELCALLEMERGENCYBURST1":
                case "SELCALLEMERGENCYGAP2":
                case "SELCALLEMERGENCYBURST2":
                case "SELCALLEMERGENCYGAP3":
                case "SELCALLEMERGENCYBURST3":
                case "SELCALLEMERGENCYGAP4":
                case "SELCALLEMERGENCYSTATUS":
                    Types.IdbField f = ((Types.IPartitionReader)tier.CurrentProvider).get_Field(uiid);
                    // The stored value is read with the accessor that matches the field's vector
                    // type before anything changes. A field type other than long or string leaves
                    // varOldValue null.
                    switch (f.VectorType)
                    {
                        // give value to get_ValueXyz depending on field type
                        case Types.VType.VTLong:
                            varOldValue = f.get_ValueLong(recordNumber);
                            break;
                        case Types.VType.VTString:
                            varOldValue = f.get_ValueString(recordNumber);
                            break;
                        default:
                            varOldValue = null;
                            break;
                    }

                    clsSelcallNetworkPreset burst = TierSupport.gobjLocalTier.SelcallNetworkPresets;
                    // The replacement sequence is built from the bursts before the new value is
                    // validated. varOldValue goes in by ref and false is the last argument.
                    String newSeq = burst.GetFreeFormatSequenceFromBursts(tier, recordNumber, uiid, ref varOldValue, false);


                    // Validation may rewrite value by ref. A refusal breaks out before the channel
                    // sequence is touched. Acceptance writes the sequence built above onto the
                    // channel.
                    Valid = burst.ValidateFreeFormatBurst(tier, uiid, ref value, recordNumber, string.Empty);
                    if (Valid == false)
                    {
                        break;
                    }

                    burst.UpdateChannelSequence(tier, uiid, recordNumber, newSeq);



                    break;

                case "PTTINHIBITEDBYEXTERNALCONTROL1_T9K":
                case "PTTINHIBITEDBYEXTERNALCONTROL2_T9K":
                case "PTTINHIBITEDBYEXTERNALCONTROL3_T9K":
                    // Each of the three external-control PTT inhibit fields passes its own uiid
                    // and the value cast to the enable enum.
                    return TierSupport.gobjLocalTier.ProgIO.ValidatePttInhibitExternal(tier, uiid, recordNumber, (dsdbm_enable_t)value);

                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                    // Primary and long-press key actions are checked by KeySettings. The delegate
                    // tier is passed in, so the handler can run the generic check itself.
                    return TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, delegateTier, uiid, (Garteno.DataSchema.pcapps_functionKey_t)value, recordNumber);

                case "BURSTSEQUENCE0_T9K":
                case "BURSTSEQUENCE1_T9K":
                case "BURSTSEQUENCE2_T9K":
                case "BURSTSEQUENCE3_T9K":
                    // Fixed-form bursts 0 to 3 go entirely to the channel preset handler, which
                    // receives the delegate and may rewrite value.
                    return TierSupport.gobjLocalTier.SelcallChannelPresets.ValidateFixedFormBurst(tier, delegateTier, uiid, ref value, recordNumber);

                case "BURSTSEQUENCE4_T9K":
                case "BURSTSEQUENCE5_T9K":
                    // Bursts 4 and 5 must first pass ValidateRatOrLit on the zone channels. Only
                    // then does the delegate check decide.
                    Valid = TierSupport.gobjLocalTier.ZoneChannels.ValidateRatOrLit(tier, uiid, value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

                case "NETWORKSIGNALLINGID":
                case "SIGNALLINGTYPE":
                    Garteno.DataSchema.cpcvnw_networkType_t oldSig;

                    // The signalling type stored before the change is read first. The prompt logic
                    // below depends on the old type, and later steps may alter the stored data.
                    oldSig = (Garteno.DataSchema.cpcvnw_networkType_t)((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_items_main_Fields.SignallingType.ToString()).get_ValueLong(recordNumber);
                    // ValidateChangeSigSys can refuse the change outright. In that case nothing is
                    // reset and the user is never asked.
                    Valid = TierSupport.gobjLocalTier.Networks.ValidateChangeSigSys(tier, uiid, value, recordNumber);

                    if (Valid == false)
                    {
                        return Valid;
                    }

                    // The user is asked only when the old type was selcall or DTMF. A
                    // NETWORKSIGNALLINGID change in that state always prompts. A SIGNALLINGTYPE
                    // change prompts only when the target type has at least one record in its
                    // network id field. A target type outside the four listed keeps the prompt.
                    if ((oldSig == cpcvnw_networkType_t.CPCVNW_SELCALL)
                        || (oldSig == cpcvnw_networkType_t.CPCVNW_DTMF))
                    {
                        bool addDialogue = true;
                        if (CommonGlobals.EqualsIgnoreCaseInvariant(uiid, Types.dsdbm_items_main_Fields.NETWORKSIGNALLINGID.ToString()) == false)
                        {
                            // For example, a switch from DTMF to MDC1200 prompts only when the
                            // MDC1200 network signalling system id field has records. Switching to
                            // selcall with no SignalSystemId_t9k records does not prompt.
                            switch ((Garteno.DataSchema.cpcvnw_networkType_t)value)
                            {
                                case cpcvnw_networkType_t.CPCVNW_SELCALL:
                                    addDialogue = (((Types.IPartitionReader)p).get_Field("SignalSystemId_t9k").RecordCount > 0);
                                    break;
                                case cpcvnw_networkType_t.CPCVNW_DTMF:
                                    addDialogue = (((Types.IPartitionReader)p).get_Field("DTMFNetworkSigSystemID").RecordCount > 0);
                                    break;
                                case cpcvnw_networkType_t.CPCVNW_TRANSE99:
                                    addDialogue = (((Types.IPartitionReader)p).get_Field("T99NetworkID_t9k").RecordCount > 0);
                                    break;
                                case cpcvnw_networkType_t.CPCVNW_MDC1200:
                                    addDialogue = (((Types.IPartitionReader)p).get_Field(Types.dsdbm_items_main_Fields.DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID.ToString()).RecordCount > 0);
                                    break;
                                default:
                                    break;
                            }
                        }
                        if (addDialogue == true)
                        {
                            // The field's label becomes the dialog title. When the channel item
                            // holds no records, the alternative message resource replaces the
                            // default wording.
                            string Nu = tier.Messenger.GetFieldLabel(uiid);
                            msg = TerminalSupportSoftwareResources.Properties.Resources.ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsThosePerchannelPttSignallin;
                            if (((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_CHANNEL].RecordCount == 0)
                            {
                                msg = TerminalSupportSoftwareResources.Properties.Resources.ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsExceptAddressBookEntries;
                            }
                            // Answering No returns false before any presets are rebuilt and before
                            // the delegate runs.
                            if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, Nu) == MsgBoxResult.No)
                            {
                                return false;
                            }
                        }
                    }
                    // A network id change rebuilds the channel presets for the new id. A type
                    // change instead goes to the delegate validator.
                    if (CommonGlobals.EqualsIgnoreCaseInvariant(uiid, Types.dsdbm_items_main_Fields.NETWORKSIGNALLINGID.ToString()))
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.InitialiseChannelPresets(tier, Convert.ToInt32(value), recordNumber);
                    }
                    else
                    {
                        Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    // These lines incorporate the existing system-specific checks that used to be external to the validating method. 
                    if (CommonGlobals.EqualsIgnoreCaseInvariant(uiid, Types.dsdbm_items_main_Fields.SIGNALLINGTYPE.ToString()))
                    {
                        Valid = TierSupport.gobjLocalTier.AniDecode.OnChangeSignallingType(tier, Convert.ToInt32(value), recordNumber);
                    }
                    else
                    {
                        Valid = TierSupport.gobjLocalTier.AniDecode.OnChangeSignallingId(tier, Convert.ToInt32(value), recordNumber);
                    }

                    break;

                case "CHANNELNETWORKID_T9K":
                    // The channel's presets are cleared and rebuilt only when the global presets
                    // allow the network change. A refusal rejects the change, otherwise the
                    // generic validator decides the result.
                    Valid = TierSupport.gobjLocalTier.GlobalPresets.OkToChangeChannelNetwork(tier, recordNumber);
                    if (Valid)
                    {
                        // Only ClearPresetsForChannel affects Valid. UpdateSingleChannelPresets
                        // and ClearSingleChannelPresets run whenever the network change is
                        // allowed, whatever they return.
                        Valid = TierSupport.gobjLocalTier.SelcallChannelPresets.ClearPresetsForChannel(tier, recordNumber);
                        TierSupport.gobjLocalTier.Networks.UpdateSingleChannelPresets(tier, value, recordNumber);
                        TierSupport.gobjLocalTier.DTMF.ClearSingleChannelPresets(tier, recordNumber, 5);
                    }
                    // The || short-circuits, so the delegate check runs only when the preset steps
                    // left Valid true.
                    if ((Valid == false) || (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber) == false))
                    {
                        return false;
                    }
                    return true;

                case "GROUPTONE":
                case "REPEATTONE":
                    // The stored tone is captured before the delegate runs.
                    // UpdateCurrentSequencesForToneSwap receives the old and new tones as strings
                    // at the end.
                    varOldValue = (((Types.IPartitionReader)tier.CurrentProvider).get_Field(uiid).get_ValueLong(recordNumber));
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == true)
                    {
                        // StrComp with Binary comparison is case-sensitive. Each hook runs only
                        // when uiid is spelled exactly "GroupTone" or "RepeatTone". With any other
                        // casing neither hook runs, and Valid keeps the delegate's result.
                        if (Microsoft.VisualBasic.Strings.StrComp(uiid, "GroupTone", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                        {
                            Valid = TierSupport.gobjLocalTier.SelcallIdentity.OnChangeGroupTone(tier, Convert.ToInt32(value), recordNumber);
                        }
                        if (Microsoft.VisualBasic.Strings.StrComp(uiid, "RepeatTone", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                        {
                            Valid = TierSupport.gobjLocalTier.SelcallIdentity.OnChangeRepeatTone(tier, Convert.ToInt32(value), recordNumber);
                        }
                        if (Valid == true)
                        {
                            // The ANI decode repeat-tone hook runs for both GROUPTONE and
                            // REPEATTONE, as long as the tone-specific hook succeeded.
                            Valid = TierSupport.gobjLocalTier.AniDecode.OnChangeRepeatTone(tier, Convert.ToInt32(value), recordNumber);
                        }
                    }
                    if (Valid == true)
                    {
                        TierSupport.gobjLocalTier.SelcallNetworkPresets.UpdateCurrentSequencesForToneSwap(tier, uiid, Convert.ToString(varOldValue), Convert.ToString(value));
                    }
                    break;

                case "TXFORMAT_T9K":
                    // The old TX format string is read before the delegate can change anything.
                    // DeleteBurstType and UpdateStatusBurstForTxFormatChange both receive the old
                    // and the new format.
                    varOldValue = ((Types.IPartitionReader)tier.CurrentProvider).get_Field(uiid).get_ValueString(recordNumber);
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

                    if (Valid)
                    {
                        // Only DeleteBurstType's result feeds Valid. The status-burst update
                        // always runs after it.
                        Valid = TierSupport.gobjLocalTier.SelcallChannelPresets.DeleteBurstType(tier, Convert.ToString(varOldValue), value, recordNumber);
                        TierSupport.gobjLocalTier.SelcallNetworkPresets.UpdateStatusBurstForTxFormatChange(tier, Convert.ToString(varOldValue), value, recordNumber);
                    }
                    if (Valid)
                    {
                        // The channel presets check the new format first and the statuses second.
                        // The sequences that use the signalling system are updated only when every
                        // earlier step succeeded.
                        Valid = TierSupport.gobjLocalTier.SelcallChannelPresets.ValidateChangedTxFormat(tier, Convert.ToString(value), recordNumber, false);
                    }
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Statuses.ValidateChangedTxFormat(tier, Convert.ToString(value), recordNumber, false);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    TierSupport.gobjLocalTier.GlobalPresets.UpdateSequencesUsingSigSys(tier, Convert.ToString(value), recordNumber);
                    break;

                case "EMCALLOUTTYPE":
                    // For the emergency callout type, auto-ack type and PTT signalling fields, the
                    // delegate and the Networks rule both have to accept. The callout and auto-ack
                    // types run the delegate first, while the PTT fields run the Networks rule
                    // first.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Networks.CanSetEmCalloutType(tier, (Garteno.DataSchema.pscvem_calloutCyclingOption_t)value, recordNumber);

                case "AUTOACKTYPE":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Networks.CanSetAutoAckType(tier, value, recordNumber);

                case "SIGNALLINGONPTTPRESS_T9K":
                case "SIGNALLINGONPTTRELEASE_T9K":
                    Valid = TierSupport.gobjLocalTier.Networks.CanSetPTTSignalling(tier, value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

                case "GROUPLABEL":
                    return TierSupport.gobjLocalTier.ScanGroups.ValidateGroupLabel(tier, Convert.ToString(value), recordNumber);

                case "EMCYCLINGANI":
                    // The emergency cycling ANI is checked by Networks alone. The cycling type,
                    // number of cycles, RX time and TX time that follow each go through the
                    // delegate first and then their own Networks check.
                    return TierSupport.gobjLocalTier.Networks.ValidateEmCyclingANI(tier, value, recordNumber);

                case "EMCYCLINGTYPE":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Networks.ValidateEmCyclingType(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "EMCYCLINGNUMBER":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Networks.ValidateNrOfCycles(tier, Convert.ToInt32(value), recordNumber);

                case "EMCYCLINGRXTIME":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Networks.ValidateRxTime(tier, Convert.ToInt32(value), recordNumber);

                case "EMCYCLINGTXTIME":
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Networks.ValidateTxTime(tier, Convert.ToInt32(value), recordNumber);

                case "EMCHANNELTYPE":
                    // The type is checked first, then the callout setting with zero zone and
                    // channel and the type as the sixth argument. If either fails the case breaks.
                    // Otherwise the ANI check decides the result, and CyclingAniEnabled runs
                    // afterwards whatever the ANI check returned.
                    Valid = TierSupport.gobjLocalTier.Networks.ValidateEmChannelType(tier, value, recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.CheckEmCalloutSetting(tier, uiid, 0, 0, Convert.ToInt32(value), recordNumber);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    Valid = TierSupport.gobjLocalTier.Networks.CheckANISetting(tier, uiid, 0, 0, Convert.ToInt32(value), recordNumber);
                    TierSupport.gobjLocalTier.Networks.CyclingAniEnabled(tier, recordNumber, uiid, Convert.ToInt32(value));
                    break;

                case "DSDBM_53_ZONE_ID":
                    // The cycling settings are saved before anything changes. intOldChannel takes
                    // the new zone value, and intNewChannel is read back from the emergency
                    // zone-channel item after UpdateEmChannel has run.
                    TierSupport.gobjLocalTier.Networks.GetEmChannelInfo(tier, recordNumber, ref intEmCyclingType, ref intEmCyclingNumberRepeats, ref intEmCyclingCycleTime);
                    intOldChannel = Convert.ToInt32(value);
                    Valid = TierSupport.gobjLocalTier.Networks.UpdateEmChannel(tier, value, recordNumber);
                    intNewChannel = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_53_ZONE_CHANNEL].Fields[Types.all_emchan_Fields.DSDBM_53_CHANNEL_NUMBER.ToString()].get_ValueLong(recordNumber);
                    if (Valid)
                    {
                        // OnChangeEmChannel receives the new zone and the channel number now
                        // stored for this record.
                        Valid =
                            TierSupport.gobjLocalTier.Networks.OnChangeEmChannel(tier,
                            Convert.ToInt32(value), ((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_items_main_Fields.DSDBM_53_CHANNEL_NUMBER.ToString()).get_ValueLong(recordNumber),
                            recordNumber);
                    }
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.CheckEmCalloutSetting(tier, uiid, intOldChannel, intNewChannel, 0, recordNumber);
                    }
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.CheckANISetting(tier, uiid, intOldChannel, intNewChannel, 0, recordNumber);
                    }
                    // If any of the four steps failed, the saved cycling settings are written
                    // back. CyclingAniEnabled runs either way.
                    if (Valid == false)
                    {
                        TierSupport.gobjLocalTier.Networks.SetEmChannelInfo(tier, recordNumber, intEmCyclingType, intEmCyclingNumberRepeats, intEmCyclingCycleTime);
                    }

                    TierSupport.gobjLocalTier.Networks.CyclingAniEnabled(tier, recordNumber, uiid, Convert.ToInt32(value));
                    break;

                case "DSDBM_53_CHANNEL_NUMBER":
                    // This mirrors the zone case. The new channel is paired with the zone stored
                    // for this record, and the cycling settings are saved before the channel id is
                    // updated.
                    intNewChannel = Convert.ToInt32(value);
                    intZone = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_53_ZONE_CHANNEL].Fields[Types.all_emchan_Fields.DSDBM_53_ZONE_ID.ToString()].get_ValueLong(recordNumber);
                    TierSupport.gobjLocalTier.Networks.GetEmChannelInfo(tier, recordNumber, ref intEmCyclingType, ref intEmCyclingNumberRepeats, ref intEmCyclingCycleTime);
                    Valid = TierSupport.gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, Convert.ToInt32(value), recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.OnChangeEmChannel(tier,
                            ((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_items_main_Fields.DSDBM_53_ZONE_ID.ToString()).get_ValueLong(recordNumber), Convert.ToInt32(value), recordNumber);
                    }

                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.CheckEmCalloutSetting(tier, uiid, intZone, intNewChannel, 0, recordNumber);
                    }
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.Networks.CheckANISetting(tier, uiid, intZone, intNewChannel, 0, recordNumber);
                    }
                    // On success the case breaks with Valid true. On any failure the saved cycling
                    // settings are restored and Valid false is returned. This case does not call
                    // CyclingAniEnabled.
                    if (Valid)
                    {
                        break;
                    }
                    TierSupport.gobjLocalTier.Networks.SetEmChannelInfo(tier, recordNumber, intEmCyclingType, intEmCyclingNumberRepeats, intEmCyclingCycleTime);
                    break;


                case "CURRENTDTMFNR":
                    // Both the stored CURRENTDTMFNR, read from record 1, and value are record
                    // numbers in the DTMF signalling-system item. Each one is mapped to its
                    // DTMFNetworkSigSystemID. For example, stored 2 and new 4 refilter the
                    // sequences from the id at record 2 to the id at record 4.
                    varOldValue = (((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_items_main_Fields.CURRENTDTMFNR.ToString()).get_ValueLong(1));
                    //get the dtmf sig system id
                    Types.IdbField fDTMFSigSystem = ((Types.IPartitionReader)p).Items[(int)Types.dsdbm_items_main.DSDBM_DTMF_SIG_SYSTEM].Fields[Types.dsdbm_dtmfsigsystem_Fields.DTMFNetworkSigSystemID.ToString()];
                    varOldValue = fDTMFSigSystem.get_ValueLong(Convert.ToInt32(varOldValue));

                    int sigSystemID = fDTMFSigSystem.get_ValueLong(Convert.ToInt32(value));

                    // When the old id is not numeric, the refilter is skipped and Valid stays
                    // true, so the delegate decides alone.
                    if (CommonGlobals.IsNumeric(varOldValue))
                    {
                        Valid = TierSupport.gobjLocalTier.DTMF.UpdateFilteredDtmfSequences(tier, Convert.ToInt32(varOldValue), sigSystemID);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

                case "RXSIGNALLING_T9K":
                case "TXSIGNALLING_T9K":
                    // RX and TX signalling are both checked by ValidateSibtSignalling, which
                    // receives the raw value.
                    return TierSupport.gobjLocalTier.ZoneChannels.ValidateSibtSignalling(tier, uiid, value, recordNumber);

                case "DTMFANISEQUENCE8200":
                case "DTMFEMERGENCYSEQUENCE":
                case "DTMFPRESETSEQUENCE":
                case "DTMFNETWORKPRESETCALLSEQUENCE":
                    // A DTMF sequence is validated first and then pushed into the global presets.
                    // If both succeed, UpdateChangedSequence runs, and its result becomes the case
                    // result.
                    Valid = TierSupport.gobjLocalTier.DTMF.ValidateDTMFSequence(tier, uiid, recordNumber, Convert.ToString(value));
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.GlobalPresets.UpdateDTMFSequence(tier, uiid, recordNumber, value);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    Valid = TierSupport.gobjLocalTier.DTMF.UpdateChangedSequence(tier, uiid, recordNumber, value);
                    break;

                case "DSDBM_GPS_SERIAL_PORT_ENABLED":
                case "DSDBM_DATA_MAP27_ENABLED":
                case "DSDBM_DATA_RAP_ENABLED":
                case "DSDBM_PPP_SERIAL_PORT_ENABLED":
                    // Every CanEnablePort call in this method passes false as its last argument.
                    return TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, Convert.ToInt32(value), false);

                case "DSDBM_DATA_CCDI_ENABLED":
                    // When the port may be enabled, the CCDI fields are enabled or disabled to
                    // match the new value. EnableCCDIFields has no effect on the result.
                    Valid = TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, Convert.ToInt32(value), false);
                    if (Valid == false)
                    {
                        break;
                    }
                    TierSupport.gobjLocalTier.Data.EnableCCDIFields(tier, (dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_ENABLE);
                    break;

                case "DSDBM_RADIO_LOGGING_DESTINATION":
                    // The logging destination is turned into an enable flag. The serial-port
                    // destination counts as enabling the port and any other destination as
                    // disabling it, so the same CanEnablePort check can be reused.
                    return TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, (int)((Garteno.DataSchema.dsdbm_radioLoggingDestination_t)value == dsdbm_radioLoggingDestination_t.DSDBM_RLD_SERIAL_PORT ? dsdbm_enable_t.DSDBM_ENABLE : dsdbm_enable_t.DSDBM_DISABLE), false);

                case "DATAOPTIONSENABLED":
                    {

                        {
                            // The FFSK mode check comes first with true as its flag. A refusal
                            // returns before the delegate is consulted.
                            Valid = TierSupport.gobjLocalTier.Data.ValidateFFSKModeEnabled(tier, Convert.ToInt32(value), true);
                            if (Valid == false)
                            {
                                return Valid;
                            }

                            Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                            // Enabling the data options ends here with the delegate's result. Only
                            // a value left at DISABLE after the delegate continues below.
                            if ((Valid == false) || ((dsdbm_enable_t)value != dsdbm_enable_t.DSDBM_DISABLE))
                            {
                                break;
                            }

                            // Disabling data options also disables the THSD modem
                            object thsdModemValue = dsdbm_enable_t.DSDBM_DISABLE;
                            // The delegate is asked about DATATHSDMODEMENABLED with a disable
                            // value in a separate boxed object, so the caller's value is
                            // untouched. ValidateTHSDModemEnabled then runs with false as its
                            // flag.
                            Valid = delegateTier.Validator.ValidatingByUIID("DATATHSDMODEMENABLED", ref thsdModemValue, recordNumber);
                            if (Valid == false)
                            {
                                break;
                            }

                            return TierSupport.gobjLocalTier.Data.ValidateTHSDModemEnabled(tier, dsdbm_enable_t.DSDBM_DISABLE, false);
                        }
                    }

                case "CCDIPROGRESSMESSAGEENABLED":
                    // Enabling needs no further work. Disabling forces both the channel and
                    // key-action CCDI progress-message flags in record 1 of the data item to
                    // DISABLE, and the change is accepted.
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_ENABLE)
                    {
                        break;
                    }
                    ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_DATA].Fields[Types.data_data_Fields.DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED.ToString()].set_ValueLong(1, (int)Garteno.DataSchema.dsdbm_enable_t.DSDBM_DISABLE);
                    ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_DATA].Fields[Types.data_data_Fields.DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED.ToString()].set_ValueLong(1, (int)Garteno.DataSchema.dsdbm_enable_t.DSDBM_DISABLE);
                    break;

                case "DATATHSDMODEMENABLED":
                    // The delegate must accept the new modem state first. ValidateTHSDModemEnabled
                    // is then called with true as its flag, in contrast to the false used by the
                    // data-options path above.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Data.ValidateTHSDModemEnabled(tier, (Garteno.DataSchema.dsdbm_enable_t)value, true);

                case "DSDBM_CHANNEL_ANI_SEQUENCE":
                case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                    // The channel ANI and emergency sequences share ValidateChannelSequence, which
                    // receives the raw value and the field name.
                    return TierSupport.gobjLocalTier.ZoneChannels.ValidateChannelSequence(tier, uiid, value, recordNumber);

                case "CONTROLSTATUSTYPE":
                    return TierSupport.gobjLocalTier.Statuses.ValidateChangedControlStatusType(tier, (Garteno.DataSchema.rdclcm_controlType_t)value, recordNumber);

                case "CONTROLSTATUSVALUE":
                    {
                        // Non-numeric text is refused here, before Convert.ToInt32 runs. The
                        // status value must then pass the status check and the global preset check
                        // in turn.
                        Valid = CommonGlobals.IsNumeric(value);
                        if (Valid == false)
                        {
                            break;
                        }

                        Valid = TierSupport.gobjLocalTier.Statuses.ValidateChangedControlStatusValue(tier, Convert.ToInt32(value), recordNumber);
                        if (Valid == false)
                        {
                            break;
                        }

                        return TierSupport.gobjLocalTier.GlobalPresets.ValidateControlStatus(tier, Convert.ToInt32(value));
                    }

                case "DSDBM_SELCALL_USE_STATUS_LABELS":

                    // A value of 1 turns status labels on. If HomeSigSysExists reports an existing
                    // home system, the change is refused with a warning. Otherwise the control
                    // statuses are copied into the filtered grid.
                    if (Convert.ToInt32(value) == 1)
                    {
                        // First check that both selcall signalling systems haven't got the "Use Status Labels" flag enabled
                        if (TierSupport.gobjLocalTier.SelcallUtils.HomeSigSysExists(tier))
                        {
                            Valid = false;
                            msg = TerminalSupportSoftwareResources.Properties.Resources.OnlyOneSelcallSystemCanUseStatusLabelsAnotherSelcallSignallingSystemHasAlreadyBeenSetToUseLabels;
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                            break;
                        }
                        TierSupport.gobjLocalTier.Statuses.CopyControlStatusesToFilteredGrid(tier); // ensure display is synchronised after save/all dbs change
                    }
                    else
                    {
                        // Deselecting "Use Status Labels" will delete labels => check first that there are labels present, and this isn't all a mistake !
                        if ((((Types.IPartitionReader)p).Items[(int)Types.dsdbm_items_main.DSDBM_NETWORK_LABELED_CONTROL_STATUS].RecordCount > 0)
                            || (((Types.IPartitionReader)p).Items[(int)Types.dsdbm_items_main.DSDBM_NETWORK_MANUAL_CONTROL_STATUS].RecordCount > 0))
                        {
                            Valid = (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.DeselectingUseLabelsWillDeleteAnyExistingStatusLabelsDoYouWishToContinue, MsgBoxStyle.YesNo | MsgBoxStyle.Information, string.Empty) == MsgBoxResult.Yes);
                            if (Valid == false)
                            {
                                break;
                            }
                        }

                        TierSupport.gobjLocalTier.Statuses.ResetStatusLabels(tier); //remove labels from memory
                        ((Types.IPartitionReader)p).Items[(int)Types.dsdbm_items_main.DSDBM_SIGNALLING_SYSTEM].Fields[Types.all_net_Fields.DSDBM_SELCALL_SHOW_ALL_STATUSES.ToString()].set_ValueLong(recordNumber, 1);
                    }

                    break;

                case "DSDBM_GLOBAL_PRESET_NAME":
                    // The global preset name, channel group, channel type, signalling type and
                    // zone each have a separate GlobalPresets check. The channel type is cast
                    // directly to its enum.
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidateNameLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_GLOBAL_PRESET_CHAN_GROUP":
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidateChanGroup(tier, Convert.ToInt32(value), recordNumber);

                case "CURRENTNETWORKNR":
                    // A network navigation is accepted only when the delegate accepts and the
                    // patch calls have been refiltered for the new network. Only then is the ANI
                    // decode handler told about the change, and its return value is not used.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.PatchCalls.UpdateFilteredPatchCalls(tier, Convert.ToInt32(value));
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    TierSupport.gobjLocalTier.AniDecode.OnChangeNetworkNavigator(tier, Convert.ToInt32(value));
                    break;

                case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
                case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
                case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
                case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
                case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE":
                case "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE":
                case "DSDBM_GLOBAL_PRESET_LINE_RELEASE":
                case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE":
                    // All eight global preset sequence fields share ValidateSequence, which
                    // receives the field name and the text.
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidateSequence(tier, uiid, Convert.ToString(value), recordNumber);

                case "DSDBM_PATCH_CALL_LABEL":
                    // The label is checked for uniqueness within item 1001 at this record. A
                    // unique label is accepted. A duplicate shows the warning and ends with Valid
                    // false.
                    Valid = TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(((Types.IPartitionReader)tier.CurrentProvider).Items[1001], "DSDBM_PATCH_CALL_LABEL", Convert.ToString(value), recordNumber);
                    if (Valid)
                    {
                        break;
                    }
                    msg = TerminalSupportSoftwareResources.Properties.Resources.PatchCallLabelsMustBeUniqueWithinTheListOfPatchCallsForTheCurrentNetworkPleaseEnterAUniqueLabel;
                    tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                    break;

                case "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED":
                    // These dialling flags and dialling type are each cast directly to their enum
                    // and checked by the DTMF, patch call or selcall preset handler for this
                    // record.
                    return TierSupport.gobjLocalTier.DTMF.ValidateCallDiallingEnabled(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);

                case "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE":
                    return TierSupport.gobjLocalTier.PatchCalls.ValidateCallDiallingType(tier, (Garteno.DataSchema.pscvcr_diallingType_t)value, recordNumber);

                case "DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED":
                    return TierSupport.gobjLocalTier.PatchCalls.ValidateCallDiallingEnabled(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);

                case "DSDBM_SELCALL_CALL_DIALLING_ENABLED":
                    return TierSupport.gobjLocalTier.SelcallChannelPresets.ValidateCallDiallingEnabled(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);

                case "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST":
                case "DSDBM_SELCALL_DIALLING_REPEATER_BURST":
                case "DSDBM_SELCALL_DIALLING_STATUS_BURST":
                case "DSDBM_SELCALL_DIALLING_TX_CALL_BURST":
                    // The four selcall dialling bursts share one check that takes value by ref and
                    // may rewrite it.
                    return TierSupport.gobjLocalTier.SelcallChannelPresets.ValidateCallDiallingBurst(tier, uiid, recordNumber, ref value);

                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidateChannelType(tier, (Garteno.DataSchema.pscmgp_globalPresetsChannelType_t)value, recordNumber);

                case "DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE":
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidateSignallingType(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_GLOBAL_PRESET_ZONE":
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidateZone(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_EXTERNAL_ALERT_ON_TIME_MS":
                case "DSDBM_EXTERNAL_ALERT_OFF_TIME_MS":
                    // The on and off cadence times of the external alert share one check, which
                    // receives the field name.
                    return TierSupport.gobjLocalTier.ExternalAlerts.ValidateCadenceTime(tier, uiid, recordNumber, Convert.ToInt32(value));

                case "DATAPOWERUPSTATE":
                    // The power-up state must pass the delegate before ValidateStartup checks it.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Startup.ValidateStartup(tier, uiid, Convert.ToInt32(value));

                case "DIGITALIOACTION":
                    // The direct (string) cast requires the value to be a string or null, because
                    // a boxed number would make the cast throw.
                    return TierSupport.gobjLocalTier.ProgIO.ValidateAction(tier, delegateTier, recordNumber, (string)value);

                case "RXDECODESEQ1_T9K":
                case "RXDECODESEQ2_T9K":
                case "RMRBURST_T9K":
                    // The RX decode sequences and the RMR burst go through the delegate first.
                    // ValidateRmrBurst then checks the possibly rewritten value.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.SelcallIdentity.ValidateRmrBurst(tier, uiid, recordNumber, value);

                case "SELCALLINDAUTOACKONE":
                case "SELCALLINDAUTOACKTWO":
                case "PRIORITYAUTOACK_T9K":
                    // The three auto-ack fields share ValidateAutoAck, which receives the raw
                    // value.
                    return TierSupport.gobjLocalTier.ExternalAlerts.ValidateAutoAck(tier, uiid, recordNumber, value);

                case "DATACCDIPORT":
                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":
                case "GPSSERIALPORT":
                case "DSDBM_PPP_SERIAL_PORT":
                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                case "DSDBM_RADIO_LOGGING_PORT":
                    // A port id change on any of these serial users is checked by
                    // IsValidPortChange. The baud rate and flow control fields below have matching
                    // checks in SerialPortSettings.
                    return TierSupport.gobjLocalTier.SerialPortSettings.IsValidPortChange(tier, uiid, (Garteno.DataSchema.dsdbm_portId_t)value);

                case "DATACMBAUDRATE":
                case "DATATMBAUDRATE":
                case "DATAHSDBAUDRATE":
                case "GPSBAUDRATE":
                case "DSDBM_PPP_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_RADIO_LOGGING_PORT_BAUD_RATE":
                    return TierSupport.gobjLocalTier.SerialPortSettings.IsValidBaudRateChange(tier, uiid, (Garteno.DataSchema.hwscom_baudRate_t)value);

                case "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL":
                    return TierSupport.gobjLocalTier.SerialPortSettings.IsValidFlowControlChange(tier, uiid, (Garteno.DataSchema.hwscom_flowControl_t)value);

                case "SCANPRESETTXCHANNEL_T9K":
                    // The preset TX channel is checked using the GroupID_t9k stored for this
                    // record, not the new value.
                    varOldValue = ((Types.IPartitionReader)tier.CurrentProvider).get_Field("GroupID_t9k").get_ValueLong(recordNumber);
                    return TierSupport.gobjLocalTier.GlobalPresets.ValidatePresetChannel(tier, Convert.ToInt32(varOldValue), null, null);

                case "SCANDEFAULTTXCHANNEL_T9K":
                    // The old default is read before the delegate runs so that ValidateScanDefault
                    // can compare the old default with the new one.
                    varOldValue = ((Types.IPartitionReader)tier.CurrentProvider).get_Field(uiid).get_ValueLong(recordNumber);
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid)
                    {
                        Valid = TierSupport.gobjLocalTier.GlobalPresets.ValidateScanDefault(tier, Convert.ToInt32(varOldValue), Convert.ToInt32(value), recordNumber);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    // When this record's ScanType is 2, the accepted default is also copied into
                    // the in-zone scan parameters, and that helper's result is returned.
                    if (((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SCAN_GROUP].Fields[Types.scn_scanList_Fields.ScanType.ToString()].get_ValueLong(recordNumber) == 2)
                    {
                        return ValidateInZoneScanGroup(tier, uiid, Convert.ToInt32(value), recordNumber);
                    }
                    break;

                case "DSDBM_CHANNEL_CHANNEL_NUMBER":
                    // Changing the channel number, the group number or the hidden flag is handled
                    // entirely by the zone channel or scan group handler.
                    return TierSupport.gobjLocalTier.ZoneChannels.ChangeChannelNumber(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_GROUP_GROUP_NUMBER_UI":
                    return TierSupport.gobjLocalTier.ScanGroups.ChangeGroupNumber(tier, Convert.ToInt32(value), recordNumber);

                case "HIDDENCHANNEL":
                    return TierSupport.gobjLocalTier.ZoneChannels.ValidateHiddenChannel(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);

                case "SCANTYPE_T9K":
                    // Leaving the scan-type-2 setting is only possible when the in-zone scan
                    // groups can be deleted and the user answers Yes. Any other scan type goes
                    // straight to ValidateScanType.
                    if (((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SCAN_GROUP].Fields[Types.scn_scanList_Fields.Scantype.ToString()].get_ValueLong(recordNumber) == 2)
                    {
                        Valid = TierSupport.gobjLocalTier.ScanGroups.CanDeleteInZoneScanGroup(tier, false);
                        if (Valid == false)
                        {
                            break;
                        }
                        msg = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheScanTypeShallRemoveTheInzoneScanGroupsAcrossAllTheZonesAndResetThePriorityScanSettings_Tk0_;
                        Valid = (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, Environment.NewLine) == MsgBoxResult.Yes);
                        if (Valid == false)
                        {
                            break;
                        }
                    }
                    // The new scan type is checked against this record. Only if it is allowed does
                    // the delegate check run.
                    Valid = TierSupport.gobjLocalTier.ScanGroups.ValidateScanType(tier, (Garteno.DataSchema.pscvcs_scanType_t)value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

                case "GPSENABLED":
                    // Enabling or disabling GPS position reporting is decided by the GPS handler
                    // alone.
                    return TierSupport.gobjLocalTier.GPS.OnChangeGPSPositionReportingEnabled(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);

                case "EMERGENCYENABLED":
                    // The delegate must accept before ValidateEmergencyEnabled runs. (int)value is
                    // an unboxing cast, so the value must be boxed as an int.
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber) == false)
                    {
                        return false;
                    }
                    return TierSupport.gobjLocalTier.Networks.ValidateEmergencyEnabled(tier, uiid, (int)value, recordNumber);

                case "EMTXONHIGHPOWER":
                    // Only the new value varies in this call. The true and false flags are fixed
                    // for this field.
                    return TierSupport.gobjLocalTier.Networks.ValidateEmTxPower(tier, recordNumber, true, false, Convert.ToInt32(value));

                case "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE":
                    // The MPT conventional channel type is cast to the global-preset channel-type
                    // enum. The zone and access-number changes that follow have their own hooks.
                    return TierSupport.gobjLocalTier.MPTConventionalChannels.OnChangeChannelType(tier, (Garteno.DataSchema.pscmgp_globalPresetsChannelType_t)value, recordNumber, false);

                case "DSDBM_MPT_CONV_CHAN_ZONE_ID":
                    return TierSupport.gobjLocalTier.MPTConventionalChannels.OnChangeZoneID(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI":
                    return TierSupport.gobjLocalTier.MPTConventionalChannels.OnChangeAccessNumber(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_PRESET_CALL_STRING":
                    // DialStrings.Validate receives false and false for the preset call string,
                    // but true and false for the ECR and PTT preset strings below.
                    return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value), false, false);

                case "DSDBM_MPT_PRESET_CALL_LABEL":
                    return TierSupport.gobjLocalTier.MPTPresetCalls.OnChangePresetLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_SCAN_GROUP_LABEL":
                    // The MPT scan group label is handled by MPTGroups, and the preset call label
                    // above by MPTPresetCalls.
                    return TierSupport.gobjLocalTier.MPTGroups.OnChangeMPTScanLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_ECR_CALL_STRING":
                case "DSDBM_MPT_PTT_PRESET_CALL_STRING":
                    return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value), true, false);

                case "DSDBM_MPT_SOS_CALL_TIME_LIMIT":
                case "DSDBM_MPT_SOS_TX_TIME":
                case "DSDBM_MPT_SOS_RX_TIME":
                    // The three SOS times share OnChangeSOSTime, which receives the raw value and
                    // the field name.
                    return TierSupport.gobjLocalTier.FleetParameters.OnChangeSOSTime(tier, uiid, value, recordNumber);

                case "DSDBM_MPT_TT":
                    return TierSupport.gobjLocalTier.FleetParameters.OnChangeTT(tier, Convert.ToInt32(value), recordNumber);

                case "GPSPOLLRESPONSECHANNELTYPE":
                    // The GPS poll response channel type is checked by the data handler.
                    return TierSupport.gobjLocalTier.Data.ValidateGPSPollResponseChannelType(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_STATUS_MSG":
                    // MPT status messages and preset SDM labels are checked by different objects,
                    // although both hooks are named OnChangeStatusMsg.
                    return TierSupport.gobjLocalTier.MPTStatusMsg.OnChangeStatusMsg(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_PRESET_SDM_LABEL":
                    return TierSupport.gobjLocalTier.DataParams.OnChangeStatusMsg(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX":
                    // The SYND and SYNC hex sequences are checked by different handlers.
                    return TierSupport.gobjLocalTier.DataParams.ValidateSYND(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateSYNCSequence(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS":
                    // The dispatcher-queue status flag is cast directly to the enable enum.
                    return TierSupport.gobjLocalTier.MPTStatusMsg.OnChangeDispQueueReqStatus(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);

                case "DSDBM_DIGIO_OP_MODE":
                    // The digital I/O mode and the CTS/RTS lines are checked by ProgIO, which
                    // receives the delegate tier.
                    return TierSupport.gobjLocalTier.ProgIO.ValidDigitalMode(tier, delegateTier, Convert.ToInt32(value), recordNumber);

                case "IOPCTS":
                case "IOPRTS":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateCTSRTS(tier, delegateTier, value, uiid, recordNumber);

                case "DSDBM_PROG_SIGNALLING_LABEL":
                    // The signalling label is checked by the sub-audio signalling handler.
                    return TierSupport.gobjLocalTier.SubAudSignalling.OnChangeSignalLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                    // The startup type is checked against this record first. The general startup
                    // check then decides, just as it does for DATAPOWERUPSTATE.
                    Valid = TierSupport.gobjLocalTier.Startup.ValidateStartupType(tier, (Garteno.DataSchema.pscvcs_startupOnChannelOrGroup_t)value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.Startup.ValidateStartup(tier, uiid, Convert.ToInt32(value));

                case "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR":
                    // The channel id is updated, and the value is accepted whatever
                    // UpdateChannelID returns.
                    TierSupport.gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, Convert.ToInt32(value), recordNumber);
                    break;

                case "DSDBM_HOME_STATUS_LABEL":
                case "DSDBM_HOME_PROGIO_STATUS_LABEL":
                    // Both home status labels share ValidateStatusLabel.
                    return TierSupport.gobjLocalTier.Statuses.ValidateStatusLabel(tier, uiid, Convert.ToString(value), recordNumber);

                case "DSDBM_CONV_ANI_DECODE_LABEL":
                    // The ANI decode label and sequence each have their own hook.
                    return TierSupport.gobjLocalTier.AniDecode.OnChangeLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_CONV_ANI_DECODE_SEQUENCE_UI":
                    return TierSupport.gobjLocalTier.AniDecode.OnChangeSequence(tier, Convert.ToString(value), recordNumber);

                case "RXFORMAT_T9K":
                    // The RX format must pass the delegate before the ANI decode handler sees it.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.AniDecode.OnChangeRxFormat(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_5D_HIGH_NUM_UI":
                    // For the highest number in the fleet, only the value and the record vary. The
                    // false, -1 and -1 arguments are fixed for this path.
                    return TierSupport.gobjLocalTier.FiveDigitLookup.OnChangeHighestNumberInFleet(tier, Convert.ToInt32(value), recordNumber, false, -1, -1);

                case "DSDBM_MPT_5_DIGIT_LOOKUP_FLEET":
                    // The five-digit lookup fleet number and fleet type are validated against this
                    // record.
                    return TierSupport.gobjLocalTier.FiveDigitLookup.OnChangeFleetNumber(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE":
                    return TierSupport.gobjLocalTier.FiveDigitLookup.OnChangeFleetType(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_AUDIO_TAP_MODE":
                    // The audio tap mode is handled by ProgIO.
                    return TierSupport.gobjLocalTier.ProgIO.OnChangeAudioMode(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_TL_MINS":
                    // The TL minutes and seconds are checked separately by MPTNetworks.
                    return TierSupport.gobjLocalTier.MPTNetworks.ValidateTLMinutes(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_TL_SECS":
                    return TierSupport.gobjLocalTier.MPTNetworks.ValidateTLSeconds(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_16_WAY_POINTER_1":
                    // The 16-way and 3-way selector fields go to the matching selector object. The
                    // operation fields are cast directly to the selector-operation enum.
                    return TierSupport.gobjLocalTier.Selectors.OnChangeSelectorChannelNumber(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "DSDBM_16_WAY_SELECTOR_TYPE":
                    return TierSupport.gobjLocalTier.Selectors.OnChangeSelectorType(tier, uiid, (pcapps_chanListTypeSelect_t)value, recordNumber);

                case "DSDBM_16WAY_SELECTOR_ASSIGNMENT":
                    return TierSupport.gobjLocalTier.Selectors.Validate16WayAssignment(tier, Convert.ToInt32(value));

                case "DSDBM_16WAY_SELECTOR_OPERATION":
                case "DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED":
                    return TierSupport.gobjLocalTier.Selectors.Validate16WayOperation(tier, (Garteno.DataSchema.iohp_portableSelectorOperation_t)value);

                case "DSDBM_3WAY_SELECTOR_ASSIGNMENT":
                    return TierSupport.gobjLocalTier.ThreeWaySelector.Validate3WayAssignment(tier, (iohp_portable3WayAssignment_t)value, uiid, recordNumber);

                case "DSDBM_3WAY_SELECTOR_OPERATION":
                    return TierSupport.gobjLocalTier.ThreeWaySelector.Validate3WayOperation(tier, (Garteno.DataSchema.iohp_portableSelectorOperation_t)value);

                case "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT":
                    // The zone assignment is passed on, and the change is accepted whatever
                    // ValidateZoneAssignment finds.
                    TierSupport.gobjLocalTier.ThreeWaySelector.ValidateZoneAssignment(tier, uiid, recordNumber, value);

                    return true;

                case "DSDBM_3WAY_SWITCH_ENABLED_STATE_A":
                case "DSDBM_3WAY_SWITCH_ENABLED_STATE_B":
                case "DSDBM_3WAY_SWITCH_ENABLED_STATE_C":
                    // The enabled states of switch positions A, B and C share one check on
                    // scanning through the 3-way selector.
                    return TierSupport.gobjLocalTier.ThreeWaySelector.ValidateScanningViaThreeWaySelectorPositionAssignments(tier, uiid, (dsdbm_enable_t)value);

                case "CURRENTSCANGROUP":
                    // Selecting a scan group loads its active members, and that result is
                    // returned.
                    return TierSupport.gobjLocalTier.ScanGroups.UpdateActiveGroupMembers(tier, Convert.ToInt32(value));

                case "DSDBM_KEYPAD_LOCK_RSK":
                    // The keypad lock on the right selection key is checked by KeySettings.
                    return TierSupport.gobjLocalTier.KeySettings.ValidateRightSelectionKeyKeypadLock(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_CHANNEL_DISPLAY":
                case "DSDBM_MPT_SCANNING_ICON_DISPLAY":
                    // The channel display and scanning icon display fields share one UI check.
                    return TierSupport.gobjLocalTier.UI.ValidatingChannelAndScanningDisplay(tier, (dsdbm_enable_t)value, uiid);

                case "DSDBM_CLOCK_ENABLED":
                    // Enabling the clock is checked with only the messenger and the new value.
                    return TierSupport.gobjLocalTier.Clock.ValidateEnableClock(tier.Messenger, (dsdbm_enable_t)value);

                case "GROUPTYPE_T9K":
                    // After the delegate accepts the group type, ValidateVoting runs for its
                    // effects. Valid keeps the delegate's answer.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if (Valid == false)
                    {
                        break;
                    }
                    TierSupport.gobjLocalTier.ScanGroups.ValidateVoting(tier, (pscvcs_groupType_t)value, recordNumber);
                    break;

                case "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE":
                    // Only turning the display off is checked, and it requires channel and group
                    // labels to be unique within each zone. Turning it on is accepted at once.
                    if ((dsdbm_enable_t)value != dsdbm_enable_t.DSDBM_DISABLE)
                    {
                        break;
                    }

                    return TierSupport.gobjLocalTier.ChannelUtils.ValidateUniqueChannelAndGroupLabelsInEachZone(tier);

                case "CONFIDENCETONESLEVEL":
                    // The confidence tone level is checked against the provider, the menu and the
                    // key settings, which are cast to the common-tier types.
                    return TierSupport.gobjLocalTier.Tones.ValidateSetToSameAsIndicatorLevel(tier.CurrentProvider, (uicmin_confidenceToneLevel_t)value, (XpaCore.CommonTier.Menu)TierSupport.gobjLocalTier.Menu, (XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings, tier.Messenger);

                case "DSDBM_CALL_LIST_VFIELD_LABEL":
                    // value.ToString() is used here instead of Convert.ToString, so a null value
                    // would throw rather than become an empty string.
                    return TierSupport.gobjLocalTier.CallLists.OnChangeCallListLabel(tier, value.ToString(), recordNumber);

                case "DSDBM_NETWORK_CALLID_SET_ID":
                    // The call list must first pass the status send options check. Only then is
                    // the channel profile's call list changed.
                    if (TierSupport.gobjLocalTier.StatusSendOptions.ValidateCallList(tier, Convert.ToInt32(value), recordNumber) == false)
                    {
                        return false;
                    }
                    return TierSupport.gobjLocalTier.CallLists.OnChangeChannelProfileCallList(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "DSDBM_CURRENT_CALLLIST_SET_RECORD":
                    // Call list navigation and call id changes are handled by CallLists.
                    return TierSupport.gobjLocalTier.CallLists.OnNavigateCallLists(tier, Convert.ToInt32(value));

                case "DSDBM_VIRTUAL_CALL_ID":
                    return TierSupport.gobjLocalTier.CallLists.OnChangeCallID(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "DSDBM_VIRTUAL_CALLID_LABEL":
                    return TierSupport.gobjLocalTier.CallLists.OnChangeCallIDLabel(tier, uiid, Convert.ToString(value), recordNumber);

                case "DSDBM_STATUS_LIST_VFIELD_LABEL":
                    return TierSupport.gobjLocalTier.StatusLists.OnChangeStatusListLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_CURRENT_STATUSLIST_SET_RECORD":
                    // Status list navigation receives the raw value and is always accepted.
                    TierSupport.gobjLocalTier.StatusLists.OnNavigateStatusLists(tier, value);
                    return true;

                case "DSDBM_STATUS_ID":
                    // The status id, its label and the sub-list size are each checked by
                    // StatusLists against this record.
                    return TierSupport.gobjLocalTier.StatusLists.OnChangeStatusID(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_STATUSID_VFIELD_LABEL":
                    return TierSupport.gobjLocalTier.StatusLists.OnChangeStatusIDLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_STATUSLIST_SET_SUBLIST_SIZE":
                    return TierSupport.gobjLocalTier.StatusLists.ValidateStatusListSubListSizeValid(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                    // The talkgroup set, its label and its navigation are handled by Talkgroups.
                    return TierSupport.gobjLocalTier.Talkgroups.OnChangeNetworkTalkgroupSet(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_TALKGROUP_SET_VFIELD_LABEL":
                    return TierSupport.gobjLocalTier.Talkgroups.OnChangeTalkgroupSetLabel(tier, uiid, Convert.ToString(value), recordNumber);

                case "DSDBM_CURRENT_TALKGROUP_SET_RECORD":
                    return TierSupport.gobjLocalTier.Talkgroups.OnNavigateTalkgroupSet(tier, uiid, value, recordNumber);

                case "DSDBM_VIRTUAL_TALKGROUP_ID":
                case "DSDBM_VIRTUAL_TALKGROUP_ID_HEX":
                    // The decimal and hex talkgroup ids share OnChangeTalkgroupID, which takes
                    // value by ref and the talkgroup item.
                    return TierSupport.gobjLocalTier.Talkgroups.OnChangeTalkgroupID(tier, uiid, ref value, recordNumber, dsdbm_items_main.DSDBM_TALKGROUP);

                case "DSDBM_VIRTUAL_TALKGROUP_LABEL":
                    return TierSupport.gobjLocalTier.Talkgroups.OnChangeTalkgroupLabel(tier, uiid, Convert.ToString(value), recordNumber);

                case "CONTROLSTATUSTX":
                    // The control status TX processing and the status update destination are each
                    // cast directly to their enum.
                    return TierSupport.gobjLocalTier.Statuses.ValidateTxProcessing(tier, (Garteno.DataSchema.pcapps_controlStatus_t)value, recordNumber);

                case "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION":
                    return TierSupport.gobjLocalTier.StatusSendOptions.ValidateStatusUpdateDestination(tier, (psapcv_statusMsgUpdateDestination_t)value, recordNumber);

                case "DSDBM_NETWORK_DISPLAY_CALLER_ID":
                    // Only enabling (value 1) is checked against RxContainsCallerID. Any other
                    // value is accepted.
                    if (Convert.ToInt32(value) != 1)
                    {
                        break;
                    }
                    return TierSupport.gobjLocalTier.SelcallUtils.RxContainsCallerID(tier, recordNumber);

                case "DSDBM_PATCH_CALL_ID":
                case "DSDBM_SELCALL_CHANNEL_CALL_ID":
                case "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID":
                case "DSDBM_SELCALL_ANI_ID":
                case "DSDBM_SELCALL_AUTOACK_ID":
                case "DSDBM_SELCALL_EMERGENCY_ID":
                case "DSDBM_DTMF_CHANNEL_PRESET_CALL_ID":
                case "DSDBM_DTMF_NETWORK_CALL_ID":
                case "DSDBM_DTMF_ANI_ID":
                case "DSDBM_DTMF_EMERGENCY_ID":
                    // All ten call id fields go to SwapIds, which receives the raw value and the
                    // field name.
                    return TierSupport.gobjLocalTier.PatchCalls.SwapIds(tier, uiid, recordNumber, value);

                case "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL":
                    // The report-trigger profile label must be unique within the GPS
                    // report-trigger profile item.
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(tier, dsdbm_items_main.DSDBM_GPS_REPTRIG_PROFILE, uiid, Convert.ToString(value), recordNumber);

                case "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL":
                    // The periodic report interval and the suppression time receive the provider
                    // and the messenger instead of the tier.
                    return TierSupport.gobjLocalTier.GPS.ValidateReportingInterval(tier.CurrentProvider, tier.Messenger, Convert.ToInt32(value), recordNumber);

                case "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME":
                    return TierSupport.gobjLocalTier.GPS.ValidateReportSuppressionTime(tier.CurrentProvider, tier.Messenger, Convert.ToInt32(value), recordNumber);

                case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX":
                    // The hex destination address is checked by the tier's own validator against
                    // the stored DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS field.
                    return tier.Validator.Validator.ValidatingByUiidHex(
                        uiid, Convert.ToString(value), recordNumber, Types.dsdbm_gps_Fields.DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.ToString());

                case "DSDBM_VOICE_ANNUNCIATION":
                    // Enabling voice annunciation receives the raw value.
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.ValidateVoiceAnnunciationEnabled(value, tier);

                case "DSDBM_CHANNEL_VA_FILENAME":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                    // Changing the channel file and the four battery-level files share one check,
                    // which receives the zone-channel item.
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.ValidateVoiceAnnunciationFileChange(tier,
                        uiid, Convert.ToString(value), recordNumber, dsdbm_items_main.DSDBM_ZONE_CHANNEL);

                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                    // The _PLAY identifiers validate no data. They play the annunciation for the
                    // field and return that call's result.
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.PlayAnnunciation(tier, 
                        uiid, recordNumber);

                //----------------------MPT-----------------------------
                case "DSDBM_MPT_ANN_FLEET_UI":
                    // The ANN fleet is checked together with the names of its lead, prefix and
                    // unit id fields.
                    return TierSupport.gobjLocalTier.ANN.ValidateANNFleet(
                        tier, Convert.ToString(value), Types.dsdbm_items_main_Fields.DSDBM_MPT_ANN_LEAD.ToString(),
                        Types.dsdbm_items_main_Fields.DSDBM_MPT_ANN_PREFIX_UI.ToString(),
                        Types.dsdbm_items_main_Fields.DSDBM_MPT_ANN_UNIT_ID.ToString(), recordNumber);

                case "DSDBM_MPT_ANN_UNIT_ID":
                    {
                        // The ANNOUNCE2 item and the current MPT network id are passed together
                        // with the ANNOUNCE1 item and the prefix and fleet field names. The last
                        // two flags are false and true.
                        Types.IdbItem dbItem = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_ANNOUNCE2];
                        intPrev = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_NETWORK].Fields[Types.dsdbm_mpt1327netWork_Fields.DSDBM_CURRENT_MPT_NETWORK_ID.ToString()].get_ValueLong(1);

                        return TierSupport.gobjLocalTier.ANN.ValidateANNUnitID(tier, ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_ANNOUNCE1],
                            Convert.ToInt32(value), Types.dsdbm_items_main_Fields.DSDBM_MPT_ANN_PREFIX_UI.ToString(), Types.dsdbm_items_main_Fields.DSDBM_MPT_ANN_FLEET_UI.ToString(), dbItem, intPrev, recordNumber, false, true);
                    }

                case "DSDBM_ANN_PREFIX":
                case "DSDBM_ANN_GRP_PREFIX":
                case "DSDBM_MPT_ANN_PREFIX_UI":
                    // The three prefix fields share ValidateANNPrefixValue, which receives only
                    // the text.
                    return TierSupport.gobjLocalTier.ANN.ValidateANNPrefixValue(tier, Convert.ToString(value));

                case "DSDBM_ANN_FLEET":
                    // The fleet is checked against ANNOUNCE1 with the lead, prefix and UIID field
                    // names. The record number is passed twice.
                    return TierSupport.gobjLocalTier.ANN.ValidateNokiaFleet(tier, ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_ANNOUNCE1], Convert.ToInt32(value), Types.dsdbm_items_main_Fields.DSDBM_ANN_LEAD.ToString(), Types.dsdbm_items_main_Fields.DSDBM_ANN_PREFIX.ToString(), Types.dsdbm_items_main_Fields.DSDBM_ANN_UIID.ToString(), recordNumber, recordNumber, false);

                case "DSDBM_ANN_GRP_FLEET":
                    // The group fleet reuses ValidateANNFleet with the group lead, prefix and UIID
                    // field names.
                    return TierSupport.gobjLocalTier.ANN.ValidateANNFleet(tier, Convert.ToString(value), Types.dsdbm_items_main_Fields.DSDBM_ANN_GRP_LEAD.ToString(), Types.dsdbm_items_main_Fields.DSDBM_ANN_GRP_PREFIX.ToString(), Types.dsdbm_items_main_Fields.DSDBM_ANN_GRP_UIID.ToString(), recordNumber);

                case "DSDBM_ANN_UIID":
                    // The unit id is checked against ANNOUNCE1 with the prefix and fleet field
                    // names, and true as the last flag.
                    return TierSupport.gobjLocalTier.ANN.ValidateNokiaUnitID(tier, ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_ANNOUNCE1], Convert.ToInt32(value), Types.dsdbm_items_main_Fields.DSDBM_ANN_PREFIX.ToString(), Types.dsdbm_items_main_Fields.DSDBM_ANN_FLEET.ToString(), recordNumber, true);

                case "DSDBM_ANN_GRP_UIID":
                    {
                        // This is the group form of the ANN unit-id case. It uses the ANNOUNCE3
                        // item and passes true and true as the last two flags.
                        Types.IdbItem dbItem = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_ANNOUNCE3];
                        intPrev = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_NETWORK].Fields[Types.dsdbm_mpt1327netWork_Fields.DSDBM_CURRENT_MPT_NETWORK_ID.ToString()].get_ValueLong(1);

                        return TierSupport.gobjLocalTier.ANN.ValidateANNUnitID(tier, ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_ANNOUNCE1], Convert.ToInt32(value), Types.dsdbm_items_main_Fields.DSDBM_ANN_GRP_PREFIX.ToString(), Types.dsdbm_items_main_Fields.DSDBM_ANN_GRP_FLEET.ToString(), dbItem, intPrev, recordNumber, true, true);
                    }


                case "DSDBM_MPT_DIAGNOSTICS_PAI":
                case "DSDBM_MPT_DIAGNOSTICS_ROCM":
                case "DSDBM_MPT_DIAGNOSTICS_HTO":
                case "DSDBM_MPT_DIAGNOSTICS_CLO":
                case "DSDBM_MPT_DIAGNOSTICS_CLF":
                case "DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_5":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_6":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14":
                case "DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15":
                    // Enabling any diagnostics bit needs a Yes, and No refuses the change.
                    // Disabling skips the prompt, so Valid stays true.
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_ENABLE)
                    {
                        Valid = (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisFeatureMayCauseTheRadioNotToFunctionDoYouWantToProceed, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes);
                    }
                    if (Valid == false)
                    {
                        break;
                    }
                    else
                    {
                        // An accepted change to the PAI bit also has to pass CanEnablePort. This
                        // == comparison is case-sensitive against the upper-case field name.
                        if (uiid == Types.data_mpt_diagnostics_Fields.DSDBM_MPT_DIAGNOSTICS_PAI.ToString())
                        {
                            return TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, Convert.ToInt32(value), false);
                        }
                    }
                    break;

                case "DSDBM_PRESET_CHANNEL_NR":
                case "DSDBM_HOME_CHANNEL_NR":
                    // The preset and home channel ids are updated, and the value is accepted
                    // whatever the update returns.
                    TierSupport.gobjLocalTier.ZoneUtilities.UpdateChannelID(tier, uiid, Convert.ToInt32(value), recordNumber);
                    break;

                case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME":
                    // Each hold time is checked against its paired gap field and each gap against
                    // its hold time, with the partner's field name as the last argument. For
                    // example, the network hold time is paired with DTMFIntertoneGap.
                    return TierSupport.gobjLocalTier.DTMF.ValidateIntertoneTxHoldTime(tier, Convert.ToInt32(value), recordNumber, "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD");

                case "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD":
                    return TierSupport.gobjLocalTier.DTMF.ValidateIntertoneGapPeriod(tier, Convert.ToInt32(value), recordNumber, "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME");

                case "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME":
                    return TierSupport.gobjLocalTier.DTMF.ValidateIntertoneTxHoldTime(tier, Convert.ToInt32(value), recordNumber, "DTMFPatchTonesIntertoneGapPeriod");

                case "DTMFPATCHTONESINTERTONEGAPPERIOD":
                    return TierSupport.gobjLocalTier.DTMF.ValidateIntertoneGapPeriod(tier, Convert.ToInt32(value), recordNumber, "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME");

                case "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME":
                    return TierSupport.gobjLocalTier.DTMF.ValidateIntertoneTxHoldTime(tier, Convert.ToInt32(value), recordNumber, "DTMFIntertoneGap");

                case "DTMFINTERTONEGAP":
                    return TierSupport.gobjLocalTier.DTMF.ValidateIntertoneGapPeriod(tier, Convert.ToInt32(value), recordNumber, "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME");

                case "DSDBM_MPT_ALERT_SPEECH_CALLS":
                case "DSDBM_MPT_ALERT_NPD_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS":
                    // The four alert call types share OnChangeAlertCallType.
                    return TierSupport.gobjLocalTier.AudibleIndicators.OnChangeAlertCallType(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS":
                case "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS":
                case "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS":
                case "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS":
                case "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS":
                    // All twelve alert call subtypes share ValidateAlertCallSubtype, which
                    // receives the field name.
                    return TierSupport.gobjLocalTier.AudibleIndicators.ValidateAlertCallSubtype(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "DSDBM_PROG_GROUP_ENABLED":
                    // The handler's result is stored and returned at the end instead of being
                    // returned at once.
                    Valid = TierSupport.gobjLocalTier.ScanGroups.OnChangeGroupUserProgrammable(tier, (Garteno.DataSchema.dsdbm_enable_t)value, recordNumber);
                    break;

                case "DSDBM_CURRENT_MPT_NETWORK_ID":
                    // Switching the current MPT network receives only the new id, while the id
                    // tracker change also receives this record.
                    return TierSupport.gobjLocalTier.MPT.OnChangeMPTNetwork(tier, Convert.ToInt32(value));

                case "DSDBM_MPT_NETWORK_IDTRACKER":
                    return TierSupport.gobjLocalTier.MPT.OnChangeMPTNetworkID(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_L0_THRESHOLD":
                    // The L0 and L2 thresholds each have their own check in MPTNetworks.
                    return TierSupport.gobjLocalTier.MPTNetworks.ValidateL0(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_MPT_L2_THRESHOLD":
                    return TierSupport.gobjLocalTier.MPTNetworks.ValidateL2(tier, Convert.ToInt32(value), recordNumber);

                case "DSDBM_SPECS_TORSO_NAME":
                    // The radio name is checked by AlphaLabelUtil.
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.ValidateRadioName(tier, Convert.ToString(value));

                case "DSDBM_ELIPSOID_DEFINITION":
                    // The ellipsoid and transverse Mercator choices are cast directly to their GPS
                    // enums.
                    return TierSupport.gobjLocalTier.GPS.OnChangeEllipsoidDefinition(tier, (Garteno.DataSchema.pcapps_gpsEllipsoidType_t)value);

                case "DSDBM_TRANSVERSE_MERCATOR":
                    return TierSupport.gobjLocalTier.GPS.OnChangeTransverseMercator(tier, (Garteno.DataSchema.pcapps_gpsMercatorType_t)value);

                case "DATASDMOPTIONSENABLED":
                    // Only the delegate decides this field.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    break;

                case "DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING":
                    // The five-digit lookup access string is checked against this record.
                    return TierSupport.gobjLocalTier.FiveDigitLookup.OnChangeAccessString(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_MPT_AVL_STATUS_VALUE":
                    {
                        // The allowed range is 0 to the highest status message id. For example,
                        // with a highest id of 15, values 1 to 14 pass, 0 and 15 pass only when
                        // the dispatcher-queue flag is enabled, and -1 or 16 are refused.
                        int intMaxDstatus = TierSupport.gobjLocalTier.MPTStatusMsg.GetMaxStatusMessageId(tier.CurrentProvider);
                        string strDesc = tier.Messenger.GetFieldLabel(Types.data_mpt_params2_Fields.DSDBM_MPT_AVL_STATUS_VALUE.ToString());
                        int intValue = Convert.ToInt32(value);

                        if ((intValue == 0) || (intValue == intMaxDstatus))
                        {
                            // The current MPT network id from record 1 of the network item is used
                            // as the record number when the dispatcher-queue flag is read.
                            int intNetworkID = ((Types.IPartitionReader)p).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_NETWORK].Fields[Types.dsdbm_mpt1327netWork_Fields.DSDBM_CURRENT_MPT_NETWORK_ID.ToString()].get_ValueLong(1);
                            Valid = ((Types.IPartitionReader)p).Items[130].Fields[Types.data_mpt_params2_Fields.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.ToString()].get_ValueLong(intNetworkID) == (int)dsdbm_enable_t.DSDBM_ENABLE;
                            if (Valid == false)
                            {
                                string strDisplayReqDesc = tier.Messenger.GetFieldLabel(Types.data_mpt_params2_Fields.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.ToString());
                                msg = TerminalSupportSoftwareResources.Properties.Resources.Tk0_CanHaveValues0Or_Tk1_OnlyIf_Tk2_IsChecked;
                                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, strDesc, intMaxDstatus.ToString(), strDisplayReqDesc);
                            }
                        }

                        // An out-of-range value returns false with the range message. An end value
                        // refused above falls through to the final return with Valid false.
                        if ((intValue < 0)
                            || (intValue > intMaxDstatus))
                        {
                            msg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_;
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, strDesc, "0", intMaxDstatus.ToString(), string.Empty);

                            return false;
                        }

                    }
                    break;

                case "DSDBM_MPT_AVL_MESSAGE_TYPE":
                    // The TDP message type is allowed only when DSDBM_MPT_TDP is enabled on this
                    // record. Otherwise a warning names both fields. Any other message type is
                    // accepted.
                    if ((Garteno.DataSchema.dsdbm_mptAvlType_t)value == dsdbm_mptAvlType_t.DSDBM_AVL_TDP)
                    {
                        Valid = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_PARAMETERS_2].Fields[Types.data_mpt_params2_Fields.DSDBM_MPT_TDP.ToString()].get_ValueLong(recordNumber) == (int)dsdbm_enable_t.DSDBM_ENABLE;
                        if (Valid)
                        {
                            break;
                        }

                        string strSourceDesc = tier.Messenger.GetFieldLabel(Types.data_mpt_params2_Fields.DSDBM_MPT_AVL_MESSAGE_TYPE.ToString());
                        string strDesc = tier.Messenger.GetFieldLabel(Types.data_mpt_params2_Fields.DSDBM_MPT_TDP.ToString());
                        msg = TerminalSupportSoftwareResources.Properties.Resources.CannotSet_Tk0_Unless_Tk1_IsChecked;
                        tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, strSourceDesc, strDesc);
                        break;
                    }

                    break;

                case "DSDBM_MPT_TDP":
                    // Clearing TDP disables the AVL NPD poll and NPD-for-AVL-only. If the AVL
                    // message type was TDP, it is switched to 5DIGIT, so the rule checked in the
                    // case above still holds.
                    if ((Garteno.DataSchema.dsdbm_enable_t)value != dsdbm_enable_t.DSDBM_DISABLE)
                    {
                        break;
                    }

                    {
                        Types.IdbItem p2Item = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_MPT_PARAMETERS_2];
                        p2Item.Fields[Types.data_mpt_params2_Fields.DSDBM_MPT_AVL_NPD_POLL.ToString()].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLE);
                        p2Item.Fields[Types.data_mpt_params2_Fields.DSDBM_MPT_NPD_FOR_AVL_ONLY.ToString()].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLE);
                        if (p2Item.Fields[Types.data_mpt_params2_Fields.DSDBM_MPT_AVL_MESSAGE_TYPE.ToString()].get_ValueLong(recordNumber) == (int)dsdbm_mptAvlType_t.DSDBM_AVL_TDP)
                        {
                            p2Item.Fields[Types.data_mpt_params2_Fields.DSDBM_MPT_AVL_MESSAGE_TYPE.ToString()].set_ValueLong(recordNumber, (int)dsdbm_mptAvlType_t.DSDBM_AVL_5DIGIT);
                        }
                        break;
                    }

                case "DSDBM_MDC1200_ANI_SEQUENCE_HEX":
                    // The MDC1200 ANI, emergency and radio-id hex fields take value by ref, so the
                    // handler can store an adjusted form.
                    return TierSupport.gobjLocalTier.MDC1200.ValidateMDC1200ANISequence(tier, recordNumber, ref value);

                case "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX":
                    return TierSupport.gobjLocalTier.MDC1200.ValidateMDC1200EmergencySequence(tier, recordNumber, ref value);

                case "DSDBM_MDC1200_RADIO_ID_HEX":
                    return TierSupport.gobjLocalTier.MDC1200.OnChangeMDC1200RadioUnitId(tier, recordNumber, ref value);

                case "DSDBM_MPT_NETWORK_LABEL":
                    // The MPT network label is checked by MPTNetworks.
                    return TierSupport.gobjLocalTier.MPTNetworks.OnChangeNetworkLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_LISTEN_IN_ENABLED":
                    // Disabling listen-in also disables the hookswitch listen-in mute for this
                    // record. Enabling changes nothing else.
                    if ((dsdbm_enable_t)value != dsdbm_enable_t.DSDBM_DISABLE)
                    {
                        break;
                    }

                    ((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.hwscom_com_Fields.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.ToString()).set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLE);
                    break;

                case "DSDBM_FCC_COMPLIANT":
                    // The FCC and global standards compliance changes receive the provider and the
                    // messenger.
                    return TierSupport.gobjLocalTier.Compliance.ValidateFccComplianceChange(tier.CurrentProvider, tier.Messenger, Convert.ToInt32(value));

                case "DSDBM_GLOBAL_STANDARDS_COMPLIANCE":
                    return TierSupport.gobjLocalTier.Compliance.ValidateGlobalStandardsChange(tier.CurrentProvider, tier.Messenger, (Garteno.DataSchema.dsdbm_standardsCompliance_t)value);

                case "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP":
                    // Enabling the external alert at startup clears the persistent-alert flag in
                    // record 1. Disabling is accepted without side effects.
                    if ((dsdbm_enable_t)value != dsdbm_enable_t.DSDBM_ENABLE)
                    {
                        break;
                    }

                    ((Types.IPartitionReader)tier.CurrentProvider).get_Field(Types.dsdbm_audio_Fields.DSDBM_EXTN_ALERT_IS_PERSISTENT.ToString()).set_ValueLong(1, (int)dsdbm_enable_t.DSDBM_DISABLE);
                    break;

                case "PRETXGROUPHOLDTIME_T9K":
                case "POSTTXGROUPHOLDTIME_T9K":
                case "RESUMESCANWHENPUTONHOOK_T9K":
                case "GROUPSLEEPTIME_T9K":
                case "STOPSCANONPTT_T9K":
                case "PERMANENTDELETEP2CHANNEL":
                case "DSDBM_PRIORITY_1CHANNEL_ZONE_ID":
                case "DSDBM_PRIORITY_2CHANNEL_ZONE_ID":
                case "PRIORITY1CHANNEL_T9K":
                case "PRIORITY2CHANNEL_T9K":
                case "BUSYPRIORITYSAMPLETIME_T9K":
                case "NONCAPTUREDCHANPRISAMPLETIME_T9K":
                case "NUISANCEDELETEPRIORITY1CHANNELS":
                case "NUISANCEDELETEPRIORITY2CHANNELS":
                case "SUBAUDSCANNONPRIORITY_T9K":
                    // These scan settings need no check of their own. When this record's ScanType
                    // is 2, the new value is copied to the in-zone scan parameters, and otherwise
                    // the change is accepted.
                    if (((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SCAN_GROUP].Fields[Types.scn_scanList_Fields.ScanType.ToString()].get_ValueLong(recordNumber) != 2)
                    {
                        break;
                    }
                    return ValidateInZoneScanGroup(tier, uiid, Convert.ToInt32(value), recordNumber);

                case "SCANTXCHANNELSELECT_T9K":
                case "SCANINCLCURRENTCHAN_T9K":
                case "PRIORITYSCAN_T9K":
                case "DUALPRIORITYSCAN_T9K":
                case "OFFHOOKSCAN_T9K":
                case "CAPTUREDCHANPRISAMPLETIME_T9K":
                case "SUBAUDSCANPRIORITY_T9K":
                    // Here the delegate must accept first. For scan type 2 the in-zone helper then
                    // copies the value and returns its result.
                    Valid = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
                    if ((Valid == true) && (((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SCAN_GROUP].Fields[Types.scn_scanList_Fields.ScanType.ToString()].get_ValueLong(recordNumber) == 2))
                    {
                        return ValidateInZoneScanGroup(tier, uiid, Convert.ToInt32(value), recordNumber);
                    }
                    break;

                case "DSDBM_LONEWORKER_STARTUP":
                    // The lone worker startup type is checked against the menu and the key
                    // settings.
                    return TierSupport.gobjLocalTier.LoneWorker.ValidateLoneWorkerStartupType(tier, recordNumber, (XpaCore.CommonTier.Menu)TierSupport.gobjLocalTier.Menu, (XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings);

                case "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT":
                    // This builds the navigator display text from the stored NetworkIDTracker. An
                    // empty name gives just the id, for example "7", and a name gives "7 - North".
                    Types.IdbItem dItem = ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SERVICE_KIT_MISCELLANEOUS];
                    if (string.IsNullOrEmpty(Convert.ToString(value)))
                    {
                        dItem.Fields[Types.dsdbm_serviceKitMisc_Fields.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE.ToString()].set_ValueString(recordNumber, Convert.ToString(dItem.Fields[Types.dsdbm_serviceKitMisc_Fields.NetworkIDTracker.ToString()].get_ValueLong(recordNumber)));
                    }
                    else
                    {
                        dItem.Fields[Types.dsdbm_serviceKitMisc_Fields.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE.ToString()].set_ValueString(recordNumber, dItem.Fields[Types.dsdbm_serviceKitMisc_Fields.NetworkIDTracker.ToString()].get_ValueLong(recordNumber) + " - " + Convert.ToString(value));
                    }
                    break;

                case "DSDBM_CURRENT_MDC_ANILIST_SET_ID":
                    // ANI list navigation is always accepted.
                    TierSupport.gobjLocalTier.MDCAniList.OnNavigateANILists(tier, Convert.ToInt32(value));
                    return true;

                case "DSDBM_MDC_ANI_LIST_VFIELD_LABEL":
                    // The ANI list label, the channel profile ANI list, the ANI id and its label,
                    // and the MDC decode flag each have their own MDCAniList hook. The ANI id
                    // takes value by ref.
                    return TierSupport.gobjLocalTier.MDCAniList.OnChangeANIListLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_NETWORK_ANILIST_LABEL":
                    return TierSupport.gobjLocalTier.MDCAniList.OnChangeChannelProfileANIList(tier, uiid, value, recordNumber);

                case "DSDBM_MDC_VIRTUAL_ANI_ID_HEX":
                    return TierSupport.gobjLocalTier.MDCAniList.OnChangeANIID(tier, ref value, recordNumber);

                case "DSDBM_MDC_VIRTUAL_ANIID_LABEL":
                    return TierSupport.gobjLocalTier.MDCAniList.OnChangeANIIDLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_NETWORK_MDC_DECODE_ENABLED":
                    return TierSupport.gobjLocalTier.MDCAniList.OnChangeMdcDecodeEnabled(tier, recordNumber);

                //Begin NAT
                case "DSDBM_NAT_LIST_SET_VFIELD_LABEL":
                    // The NAT list label and the WAN port are handled by
                    // NetworkAddressTranslation, and the WAN port check receives the provider.
                    return TierSupport.gobjLocalTier.NetworkAddressTranslation.OnChangeNATListLabel(tier, Convert.ToString(value), recordNumber);

                case "DSDBM_NAT_WAN_PORT":
                    return TierSupport.gobjLocalTier.NetworkAddressTranslation.OnChangeWANPort(tier.CurrentProvider, Convert.ToInt32(value), recordNumber);
                //End

                //Begin Voting
                case "GROUPVOTE":
                    // The vote group indicator receives only the new integer.
                    return TierSupport.gobjLocalTier.ScanGroups.ValidateVoteGroupDisplayIndicator(tier, (Convert.ToInt32(value)));
                //End

                case "DSDBM_TRUNKED_NETWORK_TYPE":
                    // The trunked network type is cast directly to its enum.
                    return TierSupport.gobjLocalTier.MPTStatusMsg.NetworkTypeChange(tier, (Garteno.DataSchema.dsdbm_dmrNetworkType_t)value, recordNumber);

                // This field is accepted without any check. Without this case it would reach the
                // delegate through default.
                case "DSDBM_MPT_BACKGROUND_HUNT":
                    break;

                default:
                    // Any identifier not listed above is decided by the delegate tier's generic
                    // validator alone.
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);

            }

            // Cases that break arrive here with the Valid they set, or with the initial true if
            // they never set it.
            return Valid;
        }

        /// <summary>
        /// Copies a scan-group setting into the in-zone scan parameters through
        /// UpdateInZoneScanParameters. Some fields also push related values stored on the same
        /// record, so dependent settings follow. It always returns true, and callers return that as
        /// their result.
        /// </summary>
        private static bool ValidateInZoneScanGroup(Types.Itier objTier, string strUIID, int value, int lngRecordNr)
        {
            string strFieldToUpdate = string.Empty;
            int intOutputRecord = 0;

            // This is the scan-group item from which related values of lngRecordNr are read.
            Types.IdbItem objItem = ((Types.IPartitionReader)objTier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SCAN_GROUP];

            // The identifier is upper-cased in the same way as in the caller, so the labels match
            // the caller's case labels.
            switch (strUIID.ToUpperInvariant())
            {
                
                // The new off-hook value is sent together with the stored ResumeScanWhenPutOnHook
                // and StopScanOnPTT values of this record.
                case "OFFHOOKSCAN_T9K":
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.OffHookScan.ToString(), value);
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.ResumeScanWhenPutOnHook.ToString(), objItem.Fields[Types.scn_scanList_Fields.ResumeScanWhenPutOnHook.ToString()].get_ValueLong(lngRecordNr));
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.StopScanOnPTT.ToString(), objItem.Fields[Types.scn_scanList_Fields.StopScanOnPTT.ToString()].get_ValueLong(lngRecordNr));
                    break;
                case "SCANINCLCURRENTCHAN_T9K":
                    // This parameter is named with a string literal instead of an enum name.
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, "SCANINCLCURRENTCHAN", value);

                    // Excluding the current channel (value 0) re-pushes the stored priority scan
                    // and nuisance-delete values when priority scan is in the PC-excluding mode.
                    // Otherwise, when dual priority scan is PC-exclude, it re-pushes dual priority
                    // and nuisance-delete-2.
                    if ((value == 0) && (objItem.Fields[Types.scn_scanList_Fields.PriorityScan.ToString()].get_ValueLong(lngRecordNr) == (int)Types.pscvcs_scanPriority_t.CPCVCS_PRI_SCAN_PC_EXCLUDING))
                    {
                        TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.PriorityScan.ToString(), objItem.Fields[Types.scn_scanList_Fields.PriorityScan.ToString()].get_ValueLong(lngRecordNr));
                        TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.NuisanceDeletePriorityChannels.ToString(), objItem.Fields[Types.scn_scanList_Fields.NuisanceDeletePriorityChannels.ToString()].get_ValueLong(lngRecordNr));
                    }
                    else if ((value == 0) && (objItem.Fields[Types.scn_scanList_Fields.DualPriorityScan.ToString()].get_ValueLong(lngRecordNr) == (int)Types.pscvcs_dualPriorityScan_t.CPCVCS_DUAL_PRI_SCAN_PC_EXCLUDE))
                    {
                        TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.DualPriorityScan.ToString(), objItem.Fields[Types.scn_scanList_Fields.DualPriorityScan.ToString()].get_ValueLong(lngRecordNr));
                        TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.NuisanceDeletePriority2Channels.ToString(), objItem.Fields[Types.scn_scanList_Fields.NuisanceDeletePriority2Channels.ToString()].get_ValueLong(lngRecordNr));
                    }
                    break;
                case "SCANTXCHANNELSELECT_T9K":
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.SCANTXCHANNELSELECT.ToString(), value);
                    // When value is 1 and the stored default TX channel is 1 or 2, that stored
                    // default is pushed as well.
                    if ((value == 1) && ((objItem.Fields[Types.scn_scanList_Fields.ScanDefaultTxChannel.ToString()].get_ValueLong(lngRecordNr) == 1)
                         || (objItem.Fields[Types.scn_scanList_Fields.ScanDefaultTxChannel.ToString()].get_ValueLong(lngRecordNr) == 2)))
                    {
                        TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.ScanDefaultTxChannel.ToString(), objItem.Fields[Types.scn_scanList_Fields.ScanDefaultTxChannel.ToString()].get_ValueLong(lngRecordNr));
                    }
                    break;
                case "SCANDEFAULTTXCHANNEL_T9K":
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.SCANDEFAULTTXCHANNEL.ToString(), value);
                    // Values 4 and 5 copy the priority-1 or priority-2 zone id and channel into
                    // the preset TX zone and channel of every preset TX record. Records are
                    // 1-based up to RecordCount inclusive, so for example value 5 with three
                    // records updates records 1, 2 and 3.
                    if ((value == 4) || (value == 5))
                    {
                        Types.IdbItem objX = ((Types.IPartitionReader)objTier.CurrentProvider).Items[(int)Types.dsdbm_items_main.DSDBM_SCAN_PRESET_TX_CHANNEL];

                        for (intOutputRecord = 1; intOutputRecord <= objX.RecordCount; intOutputRecord += 1)
                        {
                            if (value == 4)
                            {
                                objX.Fields[Types.scp_scanPresetTxChannel_Fields.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.ToString()].set_ValueLong(intOutputRecord, objX.Fields[Types.scp_scanPresetTxChannel_Fields.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.ToString()].get_ValueLong(intOutputRecord));
                                objX.Fields[Types.scp_scanPresetTxChannel_Fields.ScanpresetTxChannelUI.ToString()].set_ValueLong(intOutputRecord, objX.Fields[Types.scp_scanPresetTxChannel_Fields.Priority1ChannelUI.ToString()].get_ValueLong(intOutputRecord));
                            }
                            else
                            {
                                objX.Fields[Types.scp_scanPresetTxChannel_Fields.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.ToString()].set_ValueLong(intOutputRecord, objX.Fields[Types.scp_scanPresetTxChannel_Fields.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.ToString()].get_ValueLong(intOutputRecord));
                                objX.Fields[Types.scp_scanPresetTxChannel_Fields.ScanpresetTxChannelUI.ToString()].set_ValueLong(intOutputRecord, objX.Fields[Types.scp_scanPresetTxChannel_Fields.Priority2ChannelUI.ToString()].get_ValueLong(intOutputRecord));
                            }
                        }
                    }
                    break;
                case "GROUPID_T9K":
                    // A group id needs no in-zone update.
                    break;
                case "PRETXGROUPHOLDTIME_T9K":
                case "POSTTXGROUPHOLDTIME_T9K":
                case "RESUMESCANWHENPUTONHOOK_T9K":
                case "GROUPSLEEPTIME_T9K":
                case "STOPSCANONPTT_T9K":
                case "SUBAUDSCANNONPRIORITY_T9K":
                case "PERMANENTDELETEP2CHANNEL":
                case "BUSYPRIORITYSAMPLETIME_T9K":
                case "NONCAPTUREDCHANPRISAMPLETIME_T9K":
                case "NUISANCEDELETEPRIORITY1CHANNELS":
                case "NUISANCEDELETEPRIORITY2CHANNELS":
                case "SUBAUDSCANPRIORITY_T9K":
                    // For these fields the parameter name is taken from the provider's field for
                    // the identifier, instead of a fixed enum name.
                    strFieldToUpdate = ((Types.IPartitionReader)objTier.CurrentProvider).get_Field(strUIID).FieldName;
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, strFieldToUpdate, value);
                    break;
                case "PRIORITYSCAN_T9K":
                    // The new priority scan value is sent together with the stored nuisance-delete
                    // value of this record.
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.PRIORITYSCAN.ToString(), value);
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.NuisanceDeletePriorityChannels.ToString(), objItem.Fields[Types.scn_scanList_Fields.NuisanceDeletePriorityChannels.ToString()].get_ValueLong(lngRecordNr));
                    break;
                case "DUALPRIORITYSCAN_T9K":
                    // The new dual priority value is sent together with the stored
                    // nuisance-delete-2 and permanent-delete-P2 values.
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.DUALPRIORITYSCAN.ToString(), value);
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.NuisanceDeletePriority2Channels.ToString(), objItem.Fields[Types.scn_scanList_Fields.NuisanceDeletePriority2Channels.ToString()].get_ValueLong(lngRecordNr));
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.PermanentDeleteP2Channel.ToString(), objItem.Fields[Types.scn_scanList_Fields.PermanentDeleteP2Channel.ToString()].get_ValueLong(lngRecordNr));
                    break;
                case "CAPTUREDCHANPRISAMPLETIME_T9K":
                    // The captured-channel sample time is sent together with the stored busy
                    // priority sample time of this record.
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.CAPTUREDCHANPRISAMPLETIME.ToString(), value);
                    TierSupport.gobjLocalTier.ScanGroups.UpdateInZoneScanParameters(objTier, Types.scn_scanList_Fields.BusyPrioritySampleTime.ToString(), objItem.Fields[Types.scn_scanList_Fields.BusyPrioritySampleTime.ToString()].get_ValueLong(lngRecordNr));
                    break;
            }
            // An identifier without a label here makes no update and still returns true.
            return true;
        }

    }

}
