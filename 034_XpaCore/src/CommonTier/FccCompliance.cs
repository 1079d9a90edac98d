/*
 * Decides whether a radio configuration falls under FCC compliance, and holds channels whose
 * transmit frequency lies inside a fixed set of restricted ranges to reduced power. Compliance
 * only counts on the K5 band. APCO tiers read it from the global standards field, and other tiers
 * read it from a separate on/off switch, which the two Convert methods keep in step. Each Validate
 * method ends in ValidateBandAndStandard. Once the user confirms FCC compliance, that method
 * rewrites channel power and emergency high-power flags before the change is accepted. Trunked
 * channel blocks are only checked and reported, not rewritten.
 */
using Microsoft.VisualBasic;
using System;
using System.Linq;
using Types;
using TerminalSupportSoftwareResources.Properties;

namespace XpaCore.CommonTier
{
    public class FccCompliance
    {
        private class FrequencyRange
        {
            public FrequencyRange(double begin, double end)
            {
                Begin = begin;
                End = end;
            }

            /// <summary>
            /// Both bounds are strict, so with 774.91875 to 775 the value 774.95 is inside but
            /// exactly 775 is not.
            /// </summary>
            public bool Contains(double frequency)
            {
                return Begin < frequency && frequency < End;
            }

            public double Begin { get; private set; }
            public double End { get; private set; }
        }

        /// <summary>
        /// The restricted ranges, compared against parsed channel frequency text; every restriction
        /// test and the trunked-block straddle check go through this array.
        /// </summary>
        private FrequencyRange[] FccFrequencies = new FrequencyRange[]
        {
            new FrequencyRange(768.99375, 769.075),
            new FrequencyRange(774.91875, 775),
            new FrequencyRange(798.99375, 799.075),
            new FrequencyRange(804.91875, 805) 
        };
        
        /// <summary>
        /// Reads record 1 of the general parameters. Any band other than K5 gives false. On K5,
        /// APCO tiers need the standard to be APCO_FCC, and other tiers need the FCC switch on.
        /// </summary>
        public bool IsFccComplianceEnabled(Iprovider provider)
        {
            var generalParameters = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_GENERAL_PARAMS];

            if (generalParameters.Fields["Band_t9k"].get_ValueLong(1) == (int)pcapps_radiobands_t.PCAPPS_K5)
            {
                if (CommonGlobals.IsApcoProgTier(provider.TierName))
                {
                    return generalParameters.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong(1) == (int)dsdbm_apcoStandards_t.DSDBM_APCO_FCC;
                }
                else
                {
                    return generalParameters.Fields["DSDBM_FCC_COMPLIANT"].get_ValueLong(1) == (int)dsdbm_switch_t.DSDBM_SWITCH_ON;
                }
            }

            return false;
        }

        /// <summary>
        /// Short-circuits, so the ranges are only checked once compliance is enabled.
        /// </summary>
        public bool IsFccComplianceEnabledAndFrequencyRestricted(Iprovider provider, double txFrequency)
        {
            return IsFccComplianceEnabled(provider) && IsChannelFccRestricted(txFrequency);
        }

        /// <summary>
        /// True as soon as any range contains the frequency; being virtual, an override also
        /// changes every method here that calls it.
        /// </summary>
        public virtual bool IsChannelFccRestricted(double txFrequency)
        {
            foreach (var fccFrequency in FccFrequencies)
            {
                if (fccFrequency.Contains(txFrequency))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Ignores the compliance setting and looks only at the frequency: any power is allowed
        /// outside the ranges, and only ZERO or VERY_LOW inside them, so 774.95 with POWER_LOW
        /// returns false.
        /// </summary>
        public bool IsPowerAllowedOnFrequency(double txFrequency, cpcmch_powerLevel_t power)
        {
            return !IsChannelFccRestricted(txFrequency) || power == cpcmch_powerLevel_t.CPCMCH_POWER_ZERO  || power == cpcmch_powerLevel_t.CPCMCH_POWER_VERY_LOW;
        }

        /// <summary>
        /// On non-APCO tiers, writes the switch into the given record's standard: ON becomes
        /// APCO_FCC and any other value NO_COMPLIANCE. APCO tiers are left untouched.
        /// </summary>
        public void ConvertFccSwitchToApcoStandards(Iprovider provider, int record, int switchValue)
        {
            var generalParameters = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_GENERAL_PARAMS];

            if (!CommonGlobals.IsApcoProgTier(provider.TierName))
            {
                if (switchValue == (int)dsdbm_switch_t.DSDBM_SWITCH_ON)
                {
                    generalParameters.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].set_ValueLong(record, (int)dsdbm_apcoStandards_t.DSDBM_APCO_FCC);
                }
                else
                {
                    generalParameters.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].set_ValueLong(record, (int)dsdbm_apcoStandards_t.DSDBM_NO_COMPLIANCE);
                }
            }
        }

        /// <summary>
        /// Reverse mapping for non-APCO tiers: only APCO_FCC turns the switch on, so any other
        /// standard, AUST included, turns it off.
        /// </summary>
        public void ConvertApcoStandardsToFccSwitch(Iprovider provider, int record)
        {
            var generalParameters = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_GENERAL_PARAMS];

            if (!CommonGlobals.IsApcoProgTier(provider.TierName))
            {
                if (generalParameters.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong((int)record) == (int)dsdbm_apcoStandards_t.DSDBM_APCO_FCC)
                {
                    generalParameters.Fields["DSDBM_FCC_COMPLIANT"].set_ValueLong(record, (int)dsdbm_switch_t.DSDBM_SWITCH_ON);
                }
                else
                {
                    generalParameters.Fields["DSDBM_FCC_COMPLIANT"].set_ValueLong(record, (int)dsdbm_switch_t.DSDBM_SWITCH_OFF);
                }
            }
        }

        /// <summary>
        /// Derives the stored standard from record 1 to test it against the proposed band; non-APCO
        /// tiers only hold a switch, so they yield APCO_FCC or the NO_COMPLIANCE default.
        /// </summary>
        public bool ValidateK5BandChange(Iprovider provider, ITransMessage messenger, pcapps_radiobands_t newBand)
        {
            var generalParameters = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_GENERAL_PARAMS];
            dsdbm_apcoStandards_t standard = dsdbm_apcoStandards_t.DSDBM_NO_COMPLIANCE;
            
            if (CommonGlobals.IsApcoProgTier(provider.TierName))
            {
                standard = (dsdbm_apcoStandards_t)generalParameters.Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong(1);
            }
            else
            {
                if (generalParameters.Fields["DSDBM_FCC_COMPLIANT"].get_ValueLong(1) == (int)dsdbm_switch_t.DSDBM_SWITCH_ON)
                {
                    standard = dsdbm_apcoStandards_t.DSDBM_APCO_FCC;
                }
            }

            return ValidateBandAndStandard(provider, messenger, newBand, standard);
        }

        public bool ValidateGlobalStandardsChange(Iprovider provider, ITransMessage messenger, dsdbm_apcoStandards_t newStandard)
        {
            pcapps_radiobands_t band = (pcapps_radiobands_t)provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_GENERAL_PARAMS].Fields["BAND_T9K"].get_ValueLong(1);
            return ValidateBandAndStandard(provider, messenger, band, newStandard);
        }

        /// <summary>
        /// Maps the switch to a standard the same way as ConvertFccSwitchToApcoStandards, then
        /// checks it against the stored band.
        /// </summary>
        public bool ValidateFccComplianceChange(Iprovider provider, ITransMessage messenger, int switchValue)
        {
            dsdbm_apcoStandards_t standard;
            if (switchValue == (int)dsdbm_switch_t.DSDBM_SWITCH_ON)
            {
                standard = dsdbm_apcoStandards_t.DSDBM_APCO_FCC;
            }
            else
            {
                standard = dsdbm_apcoStandards_t.DSDBM_NO_COMPLIANCE;
            }

            return ValidateGlobalStandardsChange(provider, messenger, standard);
        }
        
        /// <summary>
        /// Non-K5 bands pass silently; every K5 case shows a message. Only the FCC case changes
        /// data, and only after a Yes answer; No rejects the change with nothing altered.
        /// </summary>
        public virtual bool ValidateBandAndStandard(Iprovider provider, ITransMessage messenger, pcapps_radiobands_t band, dsdbm_apcoStandards_t standard)
        {
            string message;
            var dedicatedChannelsItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_CONFIGURATION];
            var channelsInZoneItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNELS_IN_ZONE];

            if (band != pcapps_radiobands_t.PCAPPS_K5)
            {
                // Not relevant for other bands
                return true;
            }

            if (standard == dsdbm_apcoStandards_t.DSDBM_APCO_FCC)
            {
                message = Resources.WarningK5BandChannelsWillBeConfiguredToMeetFccOperationalRequirementsAllItinerantChannelsWillHaveThe;
                if (messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes)
                {
                    // Dedicated channels and channels in zone each hold their own power, so both
                    // are lowered before emergency channels are handled.
                    SetAllFrequencyRestrictedChannelsToLowPower(dedicatedChannelsItem);
                    SetAllFrequencyRestrictedChannelsToLowPower(channelsInZoneItem);
                    MakeDedicatedEmergencyChannelsFccCompliant(provider);
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else if(standard == dsdbm_apcoStandards_t.DSDBM_APCO_AUST)
            {
                message = Resources.AustralianComplianceStandardsAreNotAvailableForK5Band;
                messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                return false;
            }
            else 
            {
                // Any other standard, such as NO_COMPLIANCE, is accepted after a warning, and no
                // channels are changed.
                message = Resources.WarningK5BandChannelsWillNotBeConfiguredToMeetFccOperationalRequirementsAnyRadioConfiguredWithTheseC;
                messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                return true;
            }
        }


        /// <summary>
        /// Sets each restricted channel to VERY_LOW and leaves ZERO or VERY_LOW as they are; here
        /// double.Parse raises FormatException on non-numeric frequency text.
        /// </summary>
        private void SetAllFrequencyRestrictedChannelsToLowPower(IdbItem channels)
        {
            foreach (var record in channels.RecordNumbers)
            {
               var freqUI = channels.Fields["ChannelTxFreqUI"].get_ValueString(record);
               var frequency = double.Parse(freqUI);

               if (IsChannelFccRestricted(frequency))
               {
                   var power = (cpcmch_powerLevel_t)channels.Fields["TxPower"].get_ValueLong(record);

                   if (power != cpcmch_powerLevel_t.CPCMCH_POWER_VERY_LOW && power != cpcmch_powerLevel_t.CPCMCH_POWER_ZERO)
                   {
                       channels.Fields["TxPower"].set_ValueLong(record, (int)cpcmch_powerLevel_t.CPCMCH_POWER_VERY_LOW);
                   }
               }
            }
        }

        /// <summary>
        /// Each emergency-enabled network is matched to its emergency record by NetworkIDTracker
        /// equal to NetworkID. That record is matched to a channels in zone record by
        /// ChannelIDTracker. High power is switched off when that channel's frequency is
        /// restricted.
        /// </summary>
        public virtual void MakeDedicatedEmergencyChannelsFccCompliant(Iprovider provider)
        {
            double channelFrequency;

            var networksItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_RADIO_NETWORKS];
            var emergencyItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_EMERGENCY_NETWORKS];
            var channelsInZoneItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNELS_IN_ZONE];

            var networkRecords = networksItem.RecordNumbers.Where(record => networksItem.Fields["EmergencyEnabled"].get_ValueLong(record) == 1);

            foreach (var networkRecord in networkRecords)
            {
                var networkId = networksItem.Fields["NetworkIDTracker"].get_ValueLong(networkRecord);
                // Single needs exactly one match; none or several throws
                // InvalidOperationException.
                var emergencyNetworkRecord = emergencyItem.RecordNumbers.Where(record => emergencyItem.Fields["NetworkID"].get_ValueLong(record) == networkId).Single();
                
                if (emergencyItem.Fields["ChannelType"].get_ValueLong(emergencyNetworkRecord) == (int)cpcmch_channelType_t.CPCMCH_DEDICATED_EMERGENCY && emergencyItem.Fields["TxOnHighPower"].get_ValueLong(emergencyNetworkRecord) == 1)
                {
                    var channelId = emergencyItem.Fields["ChannelIDTracker"].get_ValueLong(emergencyNetworkRecord);
                    var channelRecord = channelsInZoneItem.RecordNumbers.Where(record => channelsInZoneItem.Fields["ChannelIDTracker"].get_ValueLong(record) == channelId).Single();

                    // Frequency text that does not parse leaves the high-power flag unchanged.
                    if (double.TryParse(channelsInZoneItem.Fields["ChannelTxFreqUI"].get_ValueString(channelRecord), out channelFrequency) && IsChannelFccRestricted(channelFrequency))
                    {
                        emergencyItem.Fields["TxOnHighPower"].set_ValueLong(emergencyNetworkRecord, (int)dsdbm_switch_t.DSDBM_SWITCH_OFF);
                    }
                }
            }
        } 

        /// <summary>
        /// Returns true when the item is absent or compliance is off. Otherwise it stops at the
        /// first restricted block with power above VERY_LOW, warns and returns false. Blocks whose
        /// frequency or spacing text does not parse are skipped.
        /// </summary>
        public bool EnsureTrunkedBlocksAreFccCompliant(dsdbm_items_main item, Iprovider provider, ITransMessage messenger)
        {
            if (!provider.Items.Exists((int)item))
            {
                return true;
            }

            if (!IsFccComplianceEnabled(provider))
            {
                return true;
            }

            var blocks = provider.Items[(int)item];

            foreach (var record in blocks.RecordNumbers)
            {
                var restricted = false;

                var freqUI = blocks.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].get_ValueString(record);
                var spaceUI = blocks.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].get_ValueString(record);

                double freq, space;
                if (double.TryParse(freqUI, out freq) && double.TryParse(spaceUI, out space))
                {
                    // Spacing text is in thousandths of the frequency unit, so 12.5 becomes
                    // 0.0125.
                    space = space / 1000;
                    var startChannel = blocks.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(record);
                    var stopChannel = blocks.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(record);
                    // Example: start 774.9, spacing 0.0125, channels 1 to 3 give 774.9 + 2 ×
                    // 0.0125 = 774.925, inside 774.91875 to 775, so the block is restricted.
                    var stopFrequency = freq + ((stopChannel - startChannel) * space);

                    var power = blocks.Fields["DSDBM_MPT_TRK_TX_POWER"].get_ValueLong(record);

                    if (IsChannelFccRestricted(freq) || IsChannelFccRestricted(stopFrequency))
                    {
                        restricted = true;
                    }
                    else
                    {
                        // If a block spans over one of the restricted frequencies then the starting power must be very low

                        foreach (var f in FccFrequencies)
                        {
                            // Only the lower edge is tested; a block from 768.9 to 769.2 contains
                            // 768.99375, so it is restricted although neither end is.
                            if (freq < f.Begin && f.Begin < stopFrequency)
                            {
                                restricted = true;
                                break;
                            }
                        }
                    }

                    // ZERO (0) and VERY_LOW (1) pass; any higher level fails.
                    if (restricted && power > (int)cpcmch_powerLevel_t.CPCMCH_POWER_VERY_LOW)
                    {
                        messenger.MsgBox(Resources.OneOrMoreTrunkedChannelBlocksHasTxPowerSettingsThatAreNotFccItinerantChannelCompliantYouMustSetTheTx,
                            MsgBoxStyle.Exclamation,
                            Environment.NewLine + Environment.NewLine);

                        return false;
                    }
                }
            }

            return true;
        }
    }
}
