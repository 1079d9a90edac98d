/*
 * Enforces radio configuration rules for FCC restricted itinerant frequencies and for the ANATEL
 * (Brazil) standard. It reads the band and standards settings from the specs item and from the
 * provider's torso tables. The query methods report whether a rule applies. The Validate methods
 * combine those queries, show warnings through a messenger and return false to reject a change.
 * Accepting some band or standard changes also triggers bulk rewrites of power levels and
 * emergency high-power flags across the conventional, zone, P25 trunked and MPT trunked tables.
 * The MPT collaborators come only from the four-argument constructor; with the two-argument one
 * they stay null and the MPT rewrite does nothing.
 */
using System;
using System.Linq;
using Garteno.DataSchema;
using Garteno.Utilities;
using Microsoft.VisualBasic;
using Types;
using XpaCore.CommonTier.MptDmrTrunking;

namespace XpaCore.CommonTier
{
    using cpcmch_powerLevel_t = Garteno.DataSchema.cpcmch_powerLevel_t;

    public class Compliance
    {
        #region Member Variables

        /// <summary>
        /// Indexes into provider.Items: the item holding the band and compliance fields, the item
        /// whose records carry EmergencyEnabled and NetworkIDTracker, and the item holding
        /// per-network emergency settings.
        /// </summary>
        private const int SpecsItemNumber = 34;
        private const int NetworksItemNumber = 21;
        private const int EmergencyItemNumber = 53;

        /// <summary>
        /// Used for analog-transmit checks on profiles and on conventional or zone channels; set
        /// once in the constructor and never reassigned.
        /// </summary>
        private ChannelProfile _channelProfile;
        private ChannelsBase _channels;

        /// <summary>
        /// Null when built through the two-argument constructor; only
        /// UpdateMptTrunkedChannelConfigurationForBrazilCompliance checks the networks field for
        /// null before use.
        /// </summary>
        private MptDmrTrunkedNetworks _mptTrunkedNetworks;
        private MptDmrTrunkedChannels _mptTrunkedChannels;

        #endregion Member Variables

        #region FccFrequencies

        /// <summary>
        /// Closed interval in MHz: Contains includes both ends, so 769.0 and 769.06875 both count
        /// as inside the first range.
        /// </summary>
        private class FrequencyRange
        {
            public FrequencyRange(double begin, double end)
            {
                Begin = begin;
                End = end;
            }

            public bool Contains(double frequency)
            {
                return (frequency >= Begin) && (frequency <= End);
            }

            public double Begin { get; private set; }
            public double End { get; private set; }
        }

        // this is a list of all FCC 700 itinerant channels, in MHz
        Compliance.FrequencyRange[] FccFrequencies = new Compliance.FrequencyRange[]
            {
                new Compliance.FrequencyRange( 769.000000, 769.068750 ),
                new Compliance.FrequencyRange( 774.925000, 774.993750 ),
                new Compliance.FrequencyRange( 799.000000, 799.068750 ),
                new Compliance.FrequencyRange( 804.925000, 804.993750 ),
            };

        #endregion FccFrequencies

        #region Constructors

        /// <summary>
        /// Delegates with null MPT collaborators, for callers that have no MPT trunking data.
        /// </summary>
        public Compliance(ChannelProfile channelProfile, ChannelsBase channels)
            : this(channelProfile, channels, null, null)
        {
        }
        
        public Compliance(ChannelProfile channelProfile, ChannelsBase channels, MptDmrTrunkedNetworks mptTrunkedNetworks, MptDmrTrunkedChannels mptTrunkedChannels)
        {
            _channelProfile = channelProfile;
            _channels = channels;
            _mptTrunkedNetworks = mptTrunkedNetworks;
            _mptTrunkedChannels = mptTrunkedChannels;
        }

        #endregion Constructors

        #region Fcc Compliance

        /// <summary>
        /// Reads record 1 of the specs item and returns false for any band other than K5. For K5,
        /// the field consulted depends on the tier: other tiers need the standards combo to be FCC,
        /// while 8200 tiers need the separate FCC switch to be FCC.
        /// </summary>
        public bool IsFccComplianceEnabled(Iprovider provider)
        {
            var specs = provider.Items[SpecsItemNumber];

            if (specs.Fields["Band_t9k"].get_ValueLong(1) == (int)pcapps_radiobands_t.PCAPPS_K5)
            {
                if (!CommonGlobals.Is8200ProgTier(provider.TierName))
                {
                    // only need to check the DSDBM_GLOBAL_STANDARDS_COMPLIANCE as the K5 band is only visible on these tiers
                    return (specs.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong(1) == (int)dsdbm_standardsCompliance_t.FCC);
                }
                else
                {
                    return (specs.Fields["DSDBM_FCC_COMPLIANT"].get_ValueLong(1) == (int)dsdbm_fccCompliant_t.FCC);
                }
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// The provider check runs first, and because &amp;&amp; short-circuits, the frequency scan
        /// is skipped when compliance is off.
        /// </summary>
        public bool IsFccComplianceEnabledAndFrequencyRestricted(Iprovider provider, double txFrequency)
        {
            return IsFccComplianceEnabled(provider) && IsChannelFccRestricted(txFrequency);
        }

        /// <summary>
        /// Linear scan over the four inclusive ranges. For example, 774.95 lies in
        /// 774.925–774.99375, so the result is true, while 775.0 lies past that range's end, so the
        /// result is false. Every frequency test in this class goes through this virtual method, so
        /// an override changes all of them.
        /// </summary>
        public virtual bool IsChannelFccRestricted(double txFrequency)
        {
            foreach (var frequencyRange in FccFrequencies)
            {
                if (frequencyRange.Contains(txFrequency))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Looks only at the frequency and never at the compliance settings, so any power level
        /// passes on an unrestricted frequency.
        /// </summary>
        public bool IsPowerAllowedOnFrequency(double txFrequency, cpcmch_powerLevel_t power)
        {
            // the power has to be either low or minimal, if the frequency is FCC restricted
            return ( !IsChannelFccRestricted( txFrequency ) || ( power == cpcmch_powerLevel_t.CPCMCH_POWER_LOW ) || ( power == cpcmch_powerLevel_t.CPCMCH_POWER_VERY_LOW ) );
        }

        #endregion Fcc Compliance

        #region Brazil Compliance

        /// <summary>
        /// Uses the typed torso view of specs record 1 rather than the Fields lookup used by the
        /// FCC methods. Returns true only when the band is B1 or K5 and the standard is ANATEL.
        /// </summary>
        public virtual bool IsBrazilComplianceEnabled(Iprovider provider)
        {
            var specs = provider.Torso().DSDBM_SPECS[1];

            return ((specs.DSDBM_BAND_T_9K == pcapps_radiobands_t.PCAPPS_B1) || (specs.DSDBM_BAND_T_9K == pcapps_radiobands_t.PCAPPS_K5))
                && specs.DSDBM_GLOBAL_STANDARDS_COMPLIANCE == dsdbm_standardsCompliance_t.ANATEL;
        }

        /// <summary>
        /// The profile's analog test runs only on B1, because || short-circuits on any other band
        /// once Brazil compliance is on.
        /// </summary>
        public virtual bool IsBrazilComplianceRequiredForConventionalOrP25Profile(Iprovider provider, int profileRecord)
        {
            var band = provider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K;

            // no additional checks are required if the band is K5, because the K5 band is analog only, so checking the mode is redundant
            // if the band is B1, because B1 can be digital or analog, the mode needs to be checked to only return true for analog
            return IsBrazilComplianceEnabled(provider) && ((band != pcapps_radiobands_t.PCAPPS_B1) || _channelProfile.IsAnalogTx(provider, profileRecord));
        }

        /// <summary>
        /// Applies the same rule to a record of the torso channels table. The channel profile is
        /// handed over so IsAnalogTx can resolve the channel's settings through it.
        /// </summary>
        public virtual bool IsBrazilComplianceRequiredForConventionalOrP25Channel(Iprovider provider, int channelRecord)
        {
            var band = provider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K;

            // as above for profiles
            return IsBrazilComplianceEnabled(provider) && ((band != pcapps_radiobands_t.PCAPPS_B1) || _channels.IsAnalogTx(provider, dsdbm_items_main.DSINS_TORSO_CHANNELS, channelRecord, _channelProfile));
        }

        /// <summary>
        /// On B1, the deciding test is IsMptChannel for the given item and record. On any other
        /// band, every record qualifies once Brazil compliance is on.
        /// </summary>
        public virtual bool IsBrazilComplianceRequiredForMptDmrTrunkedChannel(Iprovider provider, dsdbm_items_main item, int recordNumber)
        {
            var band = provider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K;

            // as above, but for MPT tables
            return IsBrazilComplianceEnabled(provider) && ((band != pcapps_radiobands_t.PCAPPS_B1) || _mptTrunkedChannels.IsMptChannel(provider, item, recordNumber, _mptTrunkedNetworks));
        }

        /// <summary>
        /// Takes the analog flag from the torso channel record and defers to
        /// ValidatePowerLevelChange.
        /// </summary>
        public bool ValidatePowerLevelChangeConvOrP25(Itier tier, cpcmch_powerLevel_t newValue, int recordNumber)
        {
            return ValidatePowerLevelChange(tier, newValue, _channels.IsAnalogTx(tier.CurrentProvider, dsdbm_items_main.DSINS_TORSO_CHANNELS, recordNumber, _channelProfile));
        }

        /// <summary>
        /// Same as above for the trunked channel block table, with IsMptChannel supplying the flag
        /// in place of an analog test.
        /// </summary>
        public bool ValidatePowerLevelChangeMpt(Itier tier, cpcmch_powerLevel_t newValue, int recordNumber)
        {
            return ValidatePowerLevelChange(tier, newValue, _mptTrunkedChannels.IsMptChannel(tier.CurrentProvider, dsdbm_items_main.DSINS_TORSO_TRKED_CHAN_BLOCK, recordNumber, _mptTrunkedNetworks));
        }

        /// <summary>
        /// Rejects a change only when Brazil compliance is on, the new level is ordered after
        /// MEDIUM, and either the band is not B1 or the flag is true. Example: on B1, a level past
        /// MEDIUM with analogTx false is accepted, while the same level on K5 is rejected with the
        /// K5 warning.
        /// </summary>
        public bool ValidatePowerLevelChange(Itier tier, cpcmch_powerLevel_t newValue, bool analogTx)
        {
            var band = tier.CurrentProvider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K;

            // low power isn't permitted on certain channel types when Brazil compliance is enabled

            // medium is the minimum allowed on all channel types
            if ((IsBrazilComplianceEnabled(tier.CurrentProvider)) && (newValue > cpcmch_powerLevel_t.CPCMCH_POWER_MEDIUM))
            {
                // only digital channels can be low power on B1
                // all K5 channels are analog so can't be low power
                if ((band != pcapps_radiobands_t.PCAPPS_B1) || (analogTx))
                {
                    // The K5 text is the default and is replaced on B1, so the message matches the
                    // band that caused the rejection.
                    var warning = TerminalSupportSoftwareResources.Properties.Resources.BrazilianComplianceStandardsTxPowerLimitK5;
                    
                    if (band == pcapps_radiobands_t.PCAPPS_B1)
                    {
                        warning = TerminalSupportSoftwareResources.Properties.Resources.BrazilianComplianceStandardsTxPowerLimitB1;
                    }
                    
                    tier.Messenger.MsgBox(warning, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// recordNumber is used as a profile record. Only enabling the flag is checked; any other
        /// value passes.
        /// </summary>
        public bool ValidateEmergencyTxOnHighPowerForBrazil(Itier tier, dsdbm_enable_t newValue, int recordNumber)
        {
            if ((newValue == dsdbm_enable_t.DSDBM_ENABLED) && IsBrazilComplianceRequiredForConventionalOrP25Profile(tier.CurrentProvider, recordNumber))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BrazilianComplianceStandardsEmergencyTxOnHighPower, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        #endregion Brazil Compliance


        #region K5 Compliance

        /// <summary>
        /// Does nothing outside 8200 tiers. The FCC switch value FCC maps to FCC in the standards
        /// combo, and every other switch value maps to NON_FCC, overwriting whatever standard the
        /// combo held before.
        /// </summary>
        public void ConvertFccSwitchToStandardsCombo(Iprovider provider, int record)
        {
            var componentInfo = provider.Items[SpecsItemNumber];

            if (CommonGlobals.Is8200ProgTier(provider.TierName))
            {
                int fccValue = componentInfo.Fields["DSDBM_FCC_COMPLIANT"].get_ValueLong(record);
                int compliantValue = (int)dsdbm_standardsCompliance_t.NON_FCC;
                if (fccValue == (int)dsdbm_fccCompliant_t.FCC)
                {
                    compliantValue = (int)dsdbm_standardsCompliance_t.FCC;
                }
                componentInfo.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].set_ValueLong(record, compliantValue);
            }
        }

        /// <summary>
        /// Reverse of the mapping above: any standard other than FCC, ANATEL and AUSTRALIA
        /// included, becomes NON_FCC on the switch. Only runs on 8200 tiers.
        /// </summary>
        public void ConvertStandardsComboToFccSwitch(Iprovider provider, int record)
        {
            var componentInfo = provider.Items[SpecsItemNumber];

            if (CommonGlobals.Is8200ProgTier(provider.TierName))
            {
                int standardsValue = componentInfo.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong(record);
                int FCCValue = (int)dsdbm_fccCompliant_t.NON_FCC;
                if (standardsValue == (int)dsdbm_standardsCompliance_t.FCC)
                {
                    FCCValue = (int)dsdbm_fccCompliant_t.FCC;
                }
                componentInfo.Fields["DSDBM_FCC_COMPLIANT"].set_ValueLong(record, FCCValue);
            }
        }

        /// <summary>
        /// Works out the current standard of record 1 and validates it against the proposed band.
        /// Other tiers take the combo value as stored; on 8200 tiers only FCC or NON_FCC can
        /// result, derived from the switch.
        /// </summary>
        public bool ValidateBandChange(Iprovider provider, ITransMessage messenger, pcapps_radiobands_t newBand)
        {
            var componentInfo = provider.Items[SpecsItemNumber];
            var standard = dsdbm_standardsCompliance_t.NON_FCC;//Next gen products do not support Itinerant Only or FCC only
            if (!CommonGlobals.Is8200ProgTier(provider.TierName))
            {
                standard = (dsdbm_standardsCompliance_t)componentInfo.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong(1);
            }
            else if (componentInfo.Fields["DSDBM_FCC_COMPLIANT"].get_ValueLong(1)
                == (int)dsdbm_fccCompliant_t.FCC)
            {
                standard = dsdbm_standardsCompliance_t.FCC;
            }
            return ValidateBandAndStandard(provider, messenger , newBand, standard);
        }

        /// <summary>
        /// Keeps the band at its stored record-1 value and validates the proposed standard against
        /// it.
        /// </summary>
        public bool ValidateGlobalStandardsChange(Iprovider provider, ITransMessage messenger, dsdbm_standardsCompliance_t newStandard)
        {
            var componentInfo = provider.Items[SpecsItemNumber];
            var band = (pcapps_radiobands_t)componentInfo.Fields["BAND_T9K"].get_ValueLong(1);

            return ValidateBandAndStandard(provider, messenger, band, newStandard);
        }

        /// <summary>
        /// Turns a switch value into a standard and then follows the same path as a standards
        /// change, so the same prompts and bulk rewrites apply.
        /// </summary>
        public bool ValidateFccComplianceChange(Iprovider provider, ITransMessage messenger, int switchValue)
        {
            var standard = dsdbm_standardsCompliance_t.NON_FCC;
            if (switchValue == (int)dsdbm_fccCompliant_t.FCC)
            {
                standard = dsdbm_standardsCompliance_t.FCC;
            }
            return ValidateGlobalStandardsChange(provider, messenger, standard);
        }

        /// <summary>
        /// Can modify the configuration, not only check it. The cases are as follows. ANATEL on B1
        /// or K5 prompts, and a Yes rewrites the channels. ANATEL on any other band is refused. K5
        /// with FCC prompts, and a Yes lowers restricted channels and clears emergency high power.
        /// K5 with AUSTRALIA is refused. K5 with any other standard warns but accepts. Every other
        /// combination is accepted silently.
        /// </summary>
        public virtual bool ValidateBandAndStandard(Iprovider provider, ITransMessage messenger, pcapps_radiobands_t band, dsdbm_standardsCompliance_t standard)
        {
            if (standard == dsdbm_standardsCompliance_t.ANATEL)
            {
                if ((band == pcapps_radiobands_t.PCAPPS_B1) || (band == pcapps_radiobands_t.PCAPPS_K5))
                {
                    // The prompt is skipped only when the band is B1 and ANATEL is already stored.
                    // K5 prompts every time, even when ANATEL is already stored.
                    if ((standard == provider.Torso().DSDBM_SPECS[1].DSDBM_GLOBAL_STANDARDS_COMPLIANCE)
                        && (band == pcapps_radiobands_t.PCAPPS_B1))
                    {
                        return true;
                    }

                    var waringMessage = TerminalSupportSoftwareResources.Properties.Resources
                        .WarningChannelsWillBeConfiguredToMeetBrazilComplianceK5;
                    if (band == pcapps_radiobands_t.PCAPPS_B1)
                    {
                        waringMessage = TerminalSupportSoftwareResources.Properties.Resources
                            .WarningChannelsWillBeConfiguredToMeetBrazilComplianceB1;
                    }

                    // The rewrite happens only on Yes. No leaves the configuration untouched and
                    // rejects the change.
                    if (messenger.MsgBox(waringMessage,
                                         MsgBoxStyle.YesNo | MsgBoxStyle.Critical |MsgBoxStyle.Question,
                                         Environment.NewLine)
                                         == MsgBoxResult.Yes)
                    {
                        // The proposed band is passed explicitly rather than read from the specs,
                        // so the rewrite follows the value being validated.
                        UpdateConfigurationForBrazilCompliance(provider, band);
                        return true;
                    }
                    return false;
                }
                else
                {
                    messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BrazilianComplianceStandardsAreOnlyAvailableOnB1AndK5Band, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            else if (band == pcapps_radiobands_t.PCAPPS_K5)
            {
                if (standard == dsdbm_standardsCompliance_t.FCC)
                {
                    var warning = TerminalSupportSoftwareResources.Properties.Resources.WarningK5BandChannelsWillBeConfiguredToMeetFccOperationalRequirementsAllItinerantChannelsWillHaveThe;
                    if (messenger.MsgBox(warning, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes)
                    {
                        // Both channel tables are lowered first, then the emergency settings; all
                        // three steps run only after Yes.
                        SetAllFrequencyRestrictedChannelsToLowPower(provider.Items[(int)dsdbm_items_main.DSINS_TORSO_CHANNELS]);
                        SetAllFrequencyRestrictedChannelsToLowPower(provider.Items[(int)dsdbm_items_main.DSINS_TORSO_CHANNELS_IN_ZONE]);
                        MakeDedicatedEmergencyChannelsFccCompliant(provider);
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else if (standard == dsdbm_standardsCompliance_t.AUSTRALIA)
                {
                    var warning = TerminalSupportSoftwareResources.Properties.Resources.AustralianComplianceStandardsAreNotAvailableForK5Band;
                    messenger.MsgBox(warning, MsgBoxStyle.Exclamation);
                    return false;
                }
                else
                {
                    // Warns but accepts, so the standard change goes ahead with no channel
                    // changes.
                    var warning = TerminalSupportSoftwareResources.Properties.Resources.WarningK5BandChannelsWillNotBeConfiguredToMeetFccOperationalRequirementsAnyRadioConfiguredWithTheseC;
                    messenger.MsgBox(warning, MsgBoxStyle.Exclamation);
                    return true;
                }
            }

            return true;
        }

        /// <summary>
        /// Runs the conventional/P25 rewrite and then the MPT rewrite. Their results are ignored,
        /// so no "changed" message is shown here, unlike the Itier overloads.
        /// </summary>
        internal virtual void UpdateConfigurationForBrazilCompliance(Iprovider provider, pcapps_radiobands_t band)
        {
            UpdateConventionalOrP25ConfigurationForBrazilCompliance(provider, band);
            UpdateMptTrunkedChannelConfigurationForBrazilCompliance(provider, band);
        }

        /// <summary>
        /// Re-applies the rules using the stored band and shows the warning only when some record
        /// actually changed.
        /// </summary>
        public virtual void UpdateConventionalOrP25ConfigurationForBrazilCompliance(Itier tier)
        {
            var provider = tier.CurrentProvider;
            if (IsBrazilComplianceEnabled(provider)
                && UpdateConventionalOrP25ConfigurationForBrazilCompliance(provider, provider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.WarningConfigurationChangedToMeetBrazilComplianceConvOrP25, MsgBoxStyle.Exclamation, Environment.NewLine);
            }
        }

        /// <summary>
        /// Uses the non-short-circuiting | so every table and the emergency settings are visited;
        /// with || the later tables would be skipped once an earlier one reported a change. P25
        /// trunked setup rows qualify on every band except B1, so on B1 none of them change.
        /// Returns true if anything changed.
        /// </summary>
        internal virtual bool UpdateConventionalOrP25ConfigurationForBrazilCompliance(Iprovider provider, pcapps_radiobands_t band)
        {
            var torso = provider.Torso();

            return UpdatePowerLevelForBrazil(torso.DSDBM_CHANNEL,
                r => r.DSDBM_CHANNEL_TX_POWER_LEVEL,
                (r, newValue) => r.DSDBM_CHANNEL_TX_POWER_LEVEL = newValue,
                r => ((band != pcapps_radiobands_t.PCAPPS_B1) || _channels.IsAnalogTx(provider, dsdbm_items_main.DSINS_TORSO_CHANNELS, r, _channelProfile)))
            |
            UpdatePowerLevelForBrazil(torso.DSDBM_CHANNELS_IN_ZONE,
                r => r.DSDBM_TX_POWER,
                (r, newValue) => r.DSDBM_TX_POWER = newValue,
                r => ((band != pcapps_radiobands_t.PCAPPS_B1) || _channels.IsAnalogTx(provider, dsdbm_items_main.DSINS_TORSO_CHANNELS_IN_ZONE, r, _channelProfile)))
            |
            UpdatePowerLevelForBrazil(torso.DSDBM_APCO_TRUNKED_SETUP,
                r => r.DSDBM_APCO_TRUNKED_POWER_LEVEL,
                (r, newValue) => r.DSDBM_APCO_TRUNKED_POWER_LEVEL = newValue,
                r => !(band == pcapps_radiobands_t.PCAPPS_B1))
            |
            UpdateConventionalOrP25EmergencyConfigurationForBrazilCompliance(provider, band); ;
        }

        /// <summary>
        /// Same pattern as the conventional overload, using the MPT tables and the MPT warning
        /// text.
        /// </summary>
        public virtual void UpdateMptTrunkedChannelConfigurationForBrazilCompliance(Itier tier)
        {
            var provider = tier.CurrentProvider;
            if (IsBrazilComplianceEnabled(provider)
                && UpdateMptTrunkedChannelConfigurationForBrazilCompliance(provider, provider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.WarningConfigurationChangedToMeetBrazilComplianceMpt, MsgBoxStyle.Exclamation, Environment.NewLine);
            }
        }

        /// <summary>
        /// Returns false when there is no networks collaborator or no trunked network exists.
        /// Otherwise both MPT tables are clamped, joined by | so that both are always processed.
        /// </summary>
        internal virtual bool UpdateMptTrunkedChannelConfigurationForBrazilCompliance(Iprovider provider, pcapps_radiobands_t band)
        {
            if (_mptTrunkedNetworks != null && _mptTrunkedNetworks.TrunkedNetworkExists(provider))
            {
                var torso = provider.Torso();

                return UpdatePowerLevelForBrazil(torso.DSDBM_MPT_TRUNKED_CHANNELS,
                    r => r.DSDBM_MPT_TRK_TX_POWER,
                    (r, newValue) => r.DSDBM_MPT_TRK_TX_POWER = newValue,
                    r => ((band != pcapps_radiobands_t.PCAPPS_B1) || _mptTrunkedChannels.IsMptChannel(provider, dsdbm_items_main.DSINS_TORSO_MPT_TRUNKED_CHANNELS, r, _mptTrunkedNetworks)))
                |
                UpdatePowerLevelForBrazil(torso.DSDBM_TRKED_CHAN_BLOCK,
                    r => r.DSDBM_MPT_TRK_TX_POWER,
                    (r, newValue) => r.DSDBM_MPT_TRK_TX_POWER = newValue,
                    r => ((band != pcapps_radiobands_t.PCAPPS_B1) || _mptTrunkedChannels.IsMptChannel(provider, dsdbm_items_main.DSINS_TORSO_TRKED_CHAN_BLOCK, r, _mptTrunkedNetworks)));
            }
            return false;
        }

        /// <summary>
        /// Clears the high-power emergency transmit flag on each emergency record that has it set.
        /// On B1 this happens only when the profile with the same record number is analog. Reports
        /// whether any record changed.
        /// </summary>
        private bool UpdateConventionalOrP25EmergencyConfigurationForBrazilCompliance(Iprovider provider, pcapps_radiobands_t band)
        {
            var updated = false;

            foreach (var emergencySetting in provider.Torso().DSDBM_EMERGENCY)
            {
                if (emergencySetting.DSDBM_EMERG_HIGH_POWER_TX.ToBool())
                {
                    if ((band != pcapps_radiobands_t.PCAPPS_B1) || _channelProfile.IsAnalogTx(provider, emergencySetting.RecordNumber))
                    {
                        emergencySetting.DSDBM_EMERG_HIGH_POWER_TX = dsdbm_enable_t.DSDBM_DISABLED;
                        updated = true;
                    }
                }
            }

            return updated;
        }

        /// <summary>
        /// Generic clamp: the getter and setter let one loop serve tables whose power fields have
        /// different names, and includeRow receives the record number. A missing item returns
        /// false. Example: a row ordered after MEDIUM with includeRow true is set to MEDIUM, while
        /// a row at MEDIUM or before it is left alone.
        /// </summary>
        private bool UpdatePowerLevelForBrazil<TRow>(DataSchemaItem<TRow> item, Func<TRow, cpcmch_powerLevel_t> getPowerLevel, Action<TRow, cpcmch_powerLevel_t> setPowerLevel, Func<int, bool> includeRow) where TRow : Row, new()
        {
            if (!item.Exists())
            {
                return false;
            }

            var updated = false;

            foreach (var row in item)
            {
                // Because of &&, includeRow runs only for rows past MEDIUM, so the analog or MPT
                // lookups are skipped for rows that need no change.
                if ((getPowerLevel(row) > cpcmch_powerLevel_t.CPCMCH_POWER_MEDIUM) && includeRow(row.RecordNumber))
                {
                    setPowerLevel(row, cpcmch_powerLevel_t.CPCMCH_POWER_MEDIUM);
                    updated = true;
                }
            }

            return updated;
        }

        /// <summary>
        /// Turns a failed result into an exclamation message box and a false return.
        /// </summary>
        public virtual bool PreProgramValidateBrazilCompliance(Itier tier, IRadioInfo connectedRadioInfo)
        {
            var validationResult = PreProgramValidateBrazilCompliance(tier.CurrentProvider, connectedRadioInfo);

            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Only applies to B1 with Brazil compliance; every other case succeeds. When the connected
        /// radio's calibration tier is not high-power, only the 110 W booster flag of the
        /// high-power mobile record 1 matters. Otherwise the check fails when any torso channel or
        /// MPT trunked channel that needs Brazil compliance has a power level comparing greater
        /// than LOW.
        /// </summary>
        public virtual ValidationResult PreProgramValidateBrazilCompliance(Iprovider provider, IRadioInfo connectedRadioInfo)
        {
            var band = provider.Torso().DSDBM_SPECS[1].DSDBM_BAND_T_9K;

            if ((band != pcapps_radiobands_t.PCAPPS_B1) || !IsBrazilComplianceEnabled(provider))
            {
                return ValidationResult.Success();
            }

            if (!CommonGlobals.IsHighPowerProduct(connectedRadioInfo.CalTier))
            {
                if (provider.Torso().DSDBM_HIGH_POWER_MOBILE[1].DSDBM_ENABLE_110W_BOOSTER.ToBool())
                {
                    return ValidationResult.Failure(TerminalSupportSoftwareResources.Properties.Resources.BrazilCompliancePreProgramValidation110w);
                }
                return ValidationResult.Success();
            }

            var channels = provider.Torso().DSDBM_CHANNEL;
            var high_power_channels = channels.Any(r => (r.DSDBM_CHANNEL_TX_POWER_LEVEL > cpcmch_powerLevel_t.CPCMCH_POWER_LOW) && IsBrazilComplianceRequiredForConventionalOrP25Channel(provider, r.RecordNumber));

            var mptTrunkedChannels = provider.Torso().DSDBM_MPT_TRUNKED_CHANNELS;
            // The Exists check lets configurations without an MPT trunked table pass this part.
            var mpt_high_power_channels = mptTrunkedChannels.Exists() && mptTrunkedChannels.Any(r => (r.DSDBM_MPT_TRK_TX_POWER > cpcmch_powerLevel_t.CPCMCH_POWER_LOW)
                && IsBrazilComplianceRequiredForMptDmrTrunkedChannel(provider, dsdbm_items_main.DSINS_TORSO_MPT_TRUNKED_CHANNELS, r.RecordNumber));
            
            if (high_power_channels || mpt_high_power_channels)
            {
                return ValidationResult.Failure(TerminalSupportSoftwareResources.Properties.Resources.BrazilCompliancePreProgramValidation);
            }

            return ValidationResult.Success();
        }

        #endregion K5 Compliance

        #region Common

        /// <summary>
        /// Works on a generic IdbItem through field names, so it serves both channel tables.
        /// double.Parse throws on text that is not a number. Restricted channels at any level other
        /// than LOW or VERY_LOW are set to LOW; all other channels are untouched.
        /// </summary>
        private void SetAllFrequencyRestrictedChannelsToLowPower(IdbItem channels)
        {
            foreach (int record in channels.RecordNumbers)
            {
                var frequencyUi = channels.Fields["ChannelTxFreqUI"].get_ValueString(record);
                var frequency = double.Parse(frequencyUi);

                if (IsChannelFccRestricted(frequency))
                {
                    var currentPower = (cpcmch_powerLevel_t)channels.Fields["TxPower"].get_ValueLong(record);

                    if (currentPower != cpcmch_powerLevel_t.CPCMCH_POWER_LOW && currentPower != cpcmch_powerLevel_t.CPCMCH_POWER_VERY_LOW)
                    {
                        channels.Fields["TxPower"].set_ValueLong(record, (int)cpcmch_powerLevel_t.CPCMCH_POWER_LOW);
                    }
                }
            }
        }

        /// <summary>
        /// For each network with emergency enabled, finds its emergency record by network ID. When
        /// that record uses a dedicated channel with TxOnHighPower enabled, it finds that channel
        /// in the zone table by channel ID and disables high power if the channel's TX frequency is
        /// FCC restricted.
        /// </summary>
        internal virtual void MakeDedicatedEmergencyChannelsFccCompliant(Iprovider provider)
        {
            var networksItem = provider.Items[NetworksItemNumber];
            var emergencyItem = provider.Items[EmergencyItemNumber];
            var channelsInZoneItem = provider.Items[(int)dsdbm_items_main.DSINS_TORSO_CHANNELS_IN_ZONE];

            var enabledEmergencyNetworkRecords = networksItem.RecordNumbers.Where(record => networksItem.Fields["EmergencyEnabled"].get_ValueLong(record) == (int)emergencyst_enabed_t.ENABLED);
            foreach (var networkRecord in enabledEmergencyNetworkRecords)
            {
                var networkId = networksItem.Fields["NetworkIDTracker"].get_ValueLong(networkRecord);
                // Single throws InvalidOperationException when no emergency record, or more than
                // one, matches the network ID, so each enabled network needs exactly one.
                var emergencyRecord = emergencyItem.RecordNumbers.Where(record => emergencyItem.Fields["NetworkID"].get_ValueLong(record) == networkId).Single();

                if (emergencyItem.Fields["ChannelType"].get_ValueLong(emergencyRecord) == (int)emgchanneltype_t.DEDICATED_CHANNEL)
                {
                    if (emergencyItem.Fields["TxOnHighPower"].get_ValueLong(emergencyRecord) == (int)dsdbm_enable_t.DSDBM_ENABLED)
                    {
                        var channelId = emergencyItem.Fields["ChannelIDTracker"].get_ValueLong(emergencyRecord);
                        // The same exactly-one rule applies to the channel ID in the zone table.
                        var dedicatedChannelRecord = channelsInZoneItem.RecordNumbers.Where(record => channelsInZoneItem.Fields["ChannelIDTracker"].get_ValueLong(record) == channelId).Single();

                        var frequencyString = channelsInZoneItem.Fields["ChannelTxFreqUI"].get_ValueString(dedicatedChannelRecord);
                        double frequency;

                        // Frequency text that does not parse leaves the flag unchanged instead of
                        // throwing.
                        if (double.TryParse(frequencyString, out frequency) && IsChannelFccRestricted(frequency))
                        {
                            emergencyItem.Fields["TxOnHighPower"].set_ValueLong(emergencyRecord, (int)dsdbm_enable_t.DSDBM_DISABLED);
                        }
                    }
                }
            }
        }

        #endregion Common
        #region Trunked Blocks

        /// <summary>
        /// Returns true without checking when the item is absent or FCC compliance is off.
        /// Otherwise it stops at the first offending block with a message. Blocks whose frequency
        /// or spacing text fails to parse are skipped.
        /// </summary>
        public bool EnsureTrunkedBlocksAreFccCompliant(Garteno.DataSchema.dsdbm_items_main item, Iprovider provider, ITransMessage messenger)
        {
            if (provider.Items.Exists((int)item) == false)
                return true;

            if (IsFccComplianceEnabled(provider) == false)
                return true;

            bool cancel;
            IdbItem blocks = provider.Items[(int)item];
            foreach (int record in blocks.RecordNumbers)
            {
                // Reset for each block so a flag from an earlier block does not carry over.
                cancel = false;
                double freq, freqSpacing;
                if (double.TryParse(blocks.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].get_ValueString(record), out freq)
                    && double.TryParse(blocks.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].get_ValueString(record), out freqSpacing))
                {
                    // comes through as 2500 hence convert to MHz and divide between interval
                    freqSpacing = freqSpacing / 1000;
                    
                    int startChannel = blocks.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(record);
                    int endChannel = blocks.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(record);
                    
                    // Worked example: freq 770.0, spacing 12.5 becoming 0.0125, start channel 1
                    // and stop channel 401 give last_freq = 770 + 400 × 0.0125 = 775.0.
                    double last_freq = freq + (endChannel - startChannel) * freqSpacing;
                    
                    int power = blocks.Fields["DSDBM_MPT_TRK_TX_POWER"].get_ValueLong(record);
                    // Catches blocks whose first or last frequency falls inside a range; in the
                    // example, neither 770.0 nor 775.0 does.
                    if (IsChannelFccRestricted(freq) || IsChannelFccRestricted(last_freq))
                    {
                        cancel = true; 
                    }
                    else
                    {
                        //need to go through individual frequencies of a block since block frequency Rx to Rx embra channel
                        foreach (FrequencyRange frequencyRange in FccFrequencies)
                        {
                            // Catches blocks that span a range without either end inside it. In
                            // the example, 770.0 < 774.925 < 775.0, so the block is flagged. Only
                            // each range's lower bound is compared.
                            if (freq < frequencyRange.Begin && frequencyRange.Begin < last_freq)
                            {
                                cancel = true;
                                break;                                
                            }

                        }
                    }
                    // A flagged block fails only when its power compares greater than LOW; a
                    // flagged block at LOW or before it passes.
                    if (cancel && power > (int)cpcmch_powerLevel_t.CPCMCH_POWER_LOW)
                    {
                        messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreTrunkedChannelBlocksHasTxPowerSettingsThatAreNotFccItinerantChannelCompliantYouMustSetTheTx,
                                    MsgBoxStyle.Exclamation,
                                    Environment.NewLine + Environment.NewLine);
                        return false;
                    }
                }
            }


            // all channel blocks are FCC compliant, everything can go ahead
            return true;
        }
        #endregion Trunked Blocks
    }
}
