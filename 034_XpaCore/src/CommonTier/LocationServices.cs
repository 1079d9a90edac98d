/*
 * Keeps GPS location reporting settings consistent and manages report trigger profiles together
 * with their distance/speed threshold child records. Checks and post-add handlers read and write
 * fields on the provider's GPS, display option, report trigger and threshold items, show warnings
 * through the messenger and return false to block a change. Backwards compatibility methods move
 * settings between two layouts: the singular GPS record plus per-record MPT/DMR fields, and report
 * trigger profiles that networks and MPT/DMR records point to by profile id. On upgrade, profiles
 * are created whose id equals their record number. On downgrade, one network profile is chosen and
 * copied back, so the multiple-profile check should pass first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Types;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Profile handling that works on report trigger profiles, each of which may own distance/speed
    /// threshold child records linked by profile id.
    /// </summary>
    public class LocationServices : ProfileWithChildItemBase
    {
        /// <summary>
        /// Display options that only make sense with UTM conversion on. The display option checks
        /// warn about them, and new display option records skip them, while UTM conversion in the
        /// head partition is disabled.
        /// </summary>
        private static uichwm_gpsScroll_t[] InvalidGpsDisplayOptions = new uichwm_gpsScroll_t[]
        {
            uichwm_gpsScroll_t.GPS_SCROLL_UTM_COORDS,
            uichwm_gpsScroll_t.GPS_SCROLL_UTM_COORDS,
            uichwm_gpsScroll_t.GPS_SCROLL_UTM_COORDS,
            uichwm_gpsScroll_t.GPS_SCROLL_UTM_COORDS
        };

        /// <summary>
        /// Advanced reporting fields that share one name in the GPS item and in the report trigger
        /// item. Upgrade and downgrade copy them value for value, but only when the first name
        /// exists in the GPS item.
        /// </summary>
        private static string[] AdvancedLocationReportingFields = new string[]
        {
            "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME",
            "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX",
            "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL",
            "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION",
            "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP",
            "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE",
            "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST",
            "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD",
            "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD",
            "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD"
        };

        /// <summary>
        /// Builds its own LabelUtil and passes it to the public constructor.
        /// </summary>
        internal LocationServices()
            : this(new LabelUtil())
        {
        }

        public LocationServices(LabelUtil labelUtil)
            : base(labelUtil)
        {
            // Registers both items whose records point at a report trigger profile: each network
            // record and each MPT/DMR GPS record stores a profile id field and a profile record
            // field.
            ForeignKeys.Add(new ProfileForeignKey(dsdbm_items_main.DSDBM_Items_Networks, "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID", "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD"));
            ForeignKeys.Add(new ProfileForeignKey(dsdbm_items_main.DSDBM_MptDmrTpsGps, "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID", "DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD"));
        }

        #region Profile Data
        /// <summary>
        /// The overrides in this region name the navigator field, the profile item with its id and
        /// label fields, the label type, the in-use delete message and the threshold child item,
        /// with speed as its grid field, that make up a report trigger profile.
        /// </summary>
        protected override string NavigatorUiid
        {
            get { return "DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD"; }
        }

        protected override dsdbm_items_main ProfileItem
        {
            get { return dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers; }
        }

        protected override string ProfileIdUiid
        {
            get { return "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID"; }
        }

        protected override string ProfileLabelUiid
        {
            get { return "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL"; }
        }

        protected override string ProfileLabelPointerUiid
        {
            get { return "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER"; }
        }

        protected override dsdbm_alphaLabelType_t ProfileLabelType
        {
            get { return dsdbm_alphaLabelType_t.DSDBM_ALT_REPORT_TRIGGER_PROFILES; }
        }

        protected override string CannotDeleteProfileMessage
        {
            get { return Resources.CannotDeleteReportTriggerProfileAsInUse;}
        }

        protected override dsdbm_items_main ProfileChildItem
        {
            get { return dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds; }
        }

        protected override dsdbm_items_main ProfileChildItemVirtual
        {
            get { return dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds_Virtual; }
        }

        protected override string ProfileChildIdUiid
        {
            get { return "DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"; }
        }

        protected override string ProfileChildGridField
        {
            get { return "DSDBM_GPS_SPEED_THRESHOLD"; }
        }
        #endregion

        #region Profile Common Tier Fuctionality
        /// <summary>
        /// Asks the shared profile check whether any MPT/DMR GPS record at recordNumber holds a
        /// report trigger profile id.
        /// </summary>
        public virtual bool IsAnyMptDmrProfileAssigned(Iprovider provider, int recordNumber)
        {
            return IsAnyProfileAssigned(provider, "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID", recordNumber);
        }
        #endregion

        #region Backwards Compatibility
        /// <summary>
        /// Writes the payload defaults into GPS record 1 of the destination: GGA data 0, RMC data 1
        /// and optional extensions 1. This leaves RMC and extensions ticked, which also satisfies
        /// ValidateOneOrMorePayloadCheckBoxIsTicked.
        /// </summary>
        public virtual void BackwardsCompatibilitySetPayloadFieldValues(Iprovider destinationProvider)
        {
            IdbItem destinationGpsItem = destinationProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];

            // The default should be the same as the new database
            destinationGpsItem.Fields["DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA"].set_ValueLong(1, 0);
            destinationGpsItem.Fields["DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA"].set_ValueLong(1, 1);
            destinationGpsItem.Fields["DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS"].set_ValueLong(1, 1);
        }

        public virtual bool BackwardsCompatibilityCheckDistanceSpeedRecords(Iprovider sourceProvider, ITransMessage messenger)
        {
            // The target database can hold at most four threshold records. For example, 5 records
            // in the source shows the message with "5" and returns false, while 4 or fewer pass.
            int numDistanceSpeedRecords = sourceProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds].RecordCount;
            if (numDistanceSpeedRecords > 4)
            {
                messenger.MsgBox(Resources.TherAreMoreDistanceSpeedThresholds_ThatIsSupportedInTargetDatabase, MsgBoxStyle.Exclamation, numDistanceSpeedRecords.ToString());
                return false;
            }
            return true;
        }

        public virtual bool IsGpsReportingCheckboxChecked(Iprovider provider)
        {
            // The GPS checkbox counts as ticked only when the field value is exactly 1.
            return provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS].Fields["GPSEnabled"].get_ValueLong() == 1;
        }

        /// <summary>
        /// True when the GPS serial port is enabled, or when GPS simulation is switched on in the
        /// MPT/DMR diagnostics item.
        /// </summary>
        public virtual bool GpsSerialPortOrGpsSimulationEnabled(Iprovider provider)
        {
            // The Exists test comes before the read, so a diagnostics item without the simulation
            // field just yields false for that half instead of being indexed.
            return provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS]["DSDBM_GPS_SERIAL_PORT_ENABLED"].get_ValueLong() == 1 ||
                   (provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DMR_Diagnostics].Fields.Exists("DSDBM_MPT_DIAGNOSTICS_GPS_SIM") &&
                   provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DMR_Diagnostics]["DSDBM_MPT_DIAGNOSTICS_GPS_SIM"].get_ValueLong() == 1);
        }

        public virtual bool IsGpsAvailable(Iprovider provider)
        {
            // GPS counts as available if the reporting checkbox is ticked. On a DMR programming
            // tier it also counts if the serial port or simulation is on, even with the checkbox
            // clear.
            return IsGpsReportingCheckboxChecked(provider) ||
                   (CommonGlobals.IsDmrProgTier(provider.TierName) && GpsSerialPortOrGpsSimulationEnabled(provider));
        }

        public virtual bool IsPeriodicReportingEnabled(Iprovider provider, int recordNumber)
        {
            // An interval of 0 means periodic reporting is off for that profile record. Any other
            // value, such as 30, means it is on.
            return provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers].Fields["DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"].get_ValueLong(recordNumber) != 0;
        }

        public virtual bool IsNmeaOverUdpIpEnabled(Iprovider provider)
        {
            // Reads GPS record 1 explicitly, and only a value of 1 counts as enabled.
            return provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS].Fields["DSDBM_GPS_SEND_NMEA_OVER_UDP_IP"].get_ValueLong(1) == 1;
        }

        /// <summary>
        /// Returns true on every path, so it never blocks the selection. With UTM off, choosing one
        /// of the UTM-only options only shows an information message naming those options.
        /// </summary>
        public virtual bool ValidateGpsDisplayOption(Itier tier, uichwm_gpsScroll_t value)
        {
            //Make sure that the selected display option can be used by showing a warning if it is invalid
            if (IsUtmConversionEnabled(tier.CurrentProvider))
            {
                return true;
            }

            // Reached only when UTM conversion is off.
            if (InvalidGpsDisplayOptions.Contains(value))
            {
                tier.Messenger.MsgBox(Resources.UTMDisplaysNotUsefulWhenUTMConvIsDisabled, MsgBoxStyle.Information, GetInvalidGpsDisplayOptionString(tier.CurrentProvider));
            }

            return true;
        }

        /// <summary>
        /// Returns true on every path. Only turning UTM off is checked: if any display option
        /// record already uses a UTM-only option, an information message lists them.
        /// </summary>
        public virtual bool ValidateUTMConversion(Itier tier, dsdbm_enable_t utmValue)
        {
            if (utmValue == dsdbm_enable_t.DSDBM_ENABLED)
            {
                return true;
            }

            //Get any display options that are currently used
            IEnumerable<uichwm_gpsScroll_t> usedDisplayOptions = GetUsedGpsDisplayOptions(tier.CurrentProvider);

            //If any UTM options are used then show a warning
            if (usedDisplayOptions.Intersect(InvalidGpsDisplayOptions).Any())
            {
                tier.Messenger.MsgBox(Resources.NoDisplayGpsOptionsWhenUtmIsDisabled, MsgBoxStyle.Information, GetInvalidGpsDisplayOptionString(tier.CurrentProvider));
            }

            return true;
        }

        /// <summary>
        /// Reads the display option value of each virtual record except recordNumberToIgnore. The
        /// default of 0 excludes nothing, because record numbers compared against it are not
        /// expected to be 0. The query is lazy, so the values are read when it is enumerated.
        /// </summary>
        private IEnumerable<uichwm_gpsScroll_t> GetUsedGpsDisplayOptions(Iprovider provider, int recordNumberToIgnore = 0)
        {
            IdbItem gpsDisplayOptionsVirtual = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DisplayOptions_Virtual];

            return from recordNumber in gpsDisplayOptionsVirtual.RecordNumbers
                   where recordNumber != recordNumberToIgnore
                   select (uichwm_gpsScroll_t)gpsDisplayOptionsVirtual.Fields["DSDBM_GPS_DISPLAY_OPTION"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Blocking check, unlike the two warnings above: it fails only when UTM is off and the
        /// list holds exactly one record whose option is UTM-only. Two or more records pass even if
        /// some are UTM-only.
        /// </summary>
        public virtual bool FinalValidateGpsDisplayOptions(Itier tier)
        {
            //If utm conversion is on then it is impossible to be an invalid display option as all options are valid with utm conversion enabled
            if (IsUtmConversionEnabled(tier.CurrentProvider))
            {
                return true;
            }

            IdbItem gpsDisplayOptionsVirtual = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DisplayOptions_Virtual];
            // Read without a record number. It is used only when RecordCount is 1, so in that case
            // it is the single option in the list.
            uichwm_gpsScroll_t singleGpsDisplayOption = (uichwm_gpsScroll_t)gpsDisplayOptionsVirtual.Fields["DSDBM_GPS_DISPLAY_OPTION"].get_ValueLong();

            //if there is one gps display option that is invalid then display an error and return false
            if (gpsDisplayOptionsVirtual.RecordCount == 1 && InvalidGpsDisplayOptions.Contains(singleGpsDisplayOption))
            {
                tier.Messenger.MsgBox(Resources.InvalidGpsDisplayOptionOnFinalValidation, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// This should be called after the display options item is added to display all
        /// of the options at once.
        /// Only display options that have not been used before otherwise there would
        /// be duplicates for an entry that should be unique.
        /// </summary>
        /// <param name="provider">the provider to use.</param>
        public virtual bool PostAddGpsDisplayOption(Iprovider provider)
        {
            IdbItem gpsDisplayOptionsVirtual = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DisplayOptions_Virtual];

            //This is the new record created
            IdbField gpsDisplayOptionField = gpsDisplayOptionsVirtual.Fields["DSDBM_GPS_DISPLAY_OPTION"];            
            // The added record is taken to be the last one, so its number equals RecordCount. For
            // example, with three records the new one is record 3, and records 1 and 2 supply the
            // used options.
            int newRecordNumber = gpsDisplayOptionsVirtual.RecordCount;

            IEnumerable<uichwm_gpsScroll_t> usedDisplayOptions = GetUsedGpsDisplayOptions(provider, newRecordNumber);            

            // Each combo index string is parsed as the enum value, so a non-numeric entry would
            // make int.Parse throw. Options stay in combo order after the UTM filter (skipped when
            // UTM is on) and the already-used filter, and the first survivor is picked.
            IEnumerable<uichwm_gpsScroll_t> validGpsDisplayOption = (from comboIndexString in gpsDisplayOptionField.ComboIndexArray
                                                                     select new {comboIndexString, gpsDisplayOption = (uichwm_gpsScroll_t)int.Parse(comboIndexString)} into c
                                                                     //filter on invalid options if utm conversion is off
                                                                     where IsUtmConversionEnabled(provider) || !InvalidGpsDisplayOptions.Contains(c.gpsDisplayOption)
                                                                     //filter on options that are already in use
                                                                     where !usedDisplayOptions.Contains(c.gpsDisplayOption)
                                                                     select c.gpsDisplayOption);

            // validGpsDisplayOption is a lazy query, so Any and First each run the filters again.
            // Both see the same data, because nothing is written in between.
            if (validGpsDisplayOption.Any())
            {
                gpsDisplayOptionField.set_ValueLong(newRecordNumber, (int)validGpsDisplayOption.First());
            }
            else
            {
                //There are no valid gps display options that are not used already so just default it to the first one defaulting to Latitude / Longitude WGS 84 Decimal Degrees
                gpsDisplayOptionField.set_ValueLong(newRecordNumber, (int)uichwm_gpsScroll_t.GPS_SCROLL_DECIMAL_POSITION);
            }

            return true;
        }

        /// <summary>
        /// Stamps the newly added last threshold record with the current profile's id, so the new
        /// row belongs to the profile being edited.
        /// </summary>
        public virtual bool PostAddDistanceSpeedThreshold(Iprovider provider)
        {
            IdbItem distanceSpeedThresholds = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds_Virtual];
            // As with display options, the new record is assumed to be the last, numbered
            // RecordCount.
            int recordNumber = distanceSpeedThresholds.RecordCount;

            distanceSpeedThresholds["DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"].set_ValueLong(recordNumber, GetCurrentProfileId(provider));

            return true;
        }

        /// <summary>
        /// Returns the record number of the report trigger profile with the given id, or 0 from
        /// FirstOrDefault when no record matches. Callers treat 0 as "not found".
        /// </summary>
        public virtual int GetProfileRecordById(Iprovider provider, int id)
        {
            IdbItem reportTriggers = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers];
            return reportTriggers.RecordNumbers.Where(recordNumber => reportTriggers["DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID"].get_ValueLong(recordNumber) == id).FirstOrDefault();
        }

        /// <summary>
        /// Runs the threshold duplicate check first, which also sorts the threshold records by
        /// speed. FormValidation is reached only when that check passes, and the method then
        /// reports success whatever FormValidation did.
        /// </summary>
        public virtual bool FormValidateReportTriggerProfiles(Iprovider provider, ITransMessage messenger)
        {
            if (!ValidateDistanceSpeedThreshold(provider, messenger))
            {
                return false;
            }

            FormValidation(provider);

            return true;
        }

        public virtual bool IsEnhancedLocationReportingSfeRequired(Iprovider provider)
        {
            // True when at least one report trigger profile needs the enhanced reporting feature.
            // It is false when there are no profile records.
            return provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers].RecordNumbers
                .Any(r => IsEnhancedLocationReportingSfeRequired(provider, r));
        }

        /// <summary>
        /// A profile needs the feature if it owns any threshold record, or if any of three send
        /// toggles is enabled, or if any of the stationary, altitude or bearing thresholds is
        /// non-zero. Suppression time, periodic interval, randomisation and no-fix reporting do not
        /// count.
        /// </summary>
        private bool IsEnhancedLocationReportingSfeRequired(Iprovider provider, int recordNumber)
        {
            IdbItem reportTriggers = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers];
            IdbItem distanceSpeedThresholds = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds];
            int profileId = reportTriggers["DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID"].get_ValueLong(recordNumber);

            //If there is a Distance / speed threshold record for this profile 
            if (distanceSpeedThresholds.RecordNumbers.Any(r => distanceSpeedThresholds["DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"].get_ValueLong(r) == profileId))
            {
                return true;
            }

            //If any enhanced reporting features are enabled then we need the SFE
            return reportTriggers.Fields["DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP"].get_ValueLong(recordNumber) == (int)dsdbm_enable_t.DSDBM_ENABLED ||
                   reportTriggers.Fields["DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE"].get_ValueLong(recordNumber) == (int)dsdbm_enable_t.DSDBM_ENABLED ||
                   reportTriggers.Fields["DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST"].get_ValueLong(recordNumber) == (int)dsdbm_enable_t.DSDBM_ENABLED ||
                   reportTriggers.Fields["DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD"].get_ValueLong(recordNumber) != 0 ||
                   reportTriggers.Fields["DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD"].get_ValueLong(recordNumber) != 0 ||
                   reportTriggers.Fields["DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD"].get_ValueLong(recordNumber) != 0;
        }
        #endregion

        #region P25
        /// <summary>
        /// UTM conversion is a head partition setting, read from the UTM definitions item rather
        /// than from the main GPS item.
        /// </summary>
        public virtual bool IsUtmConversionEnabled(Iprovider provider)
        {
            IdbItem gpsMeasurement = provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_GPS_UTM_DEFINITIONS];
            return gpsMeasurement.Fields["DSDBM_UTM_ENABLED"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_ENABLED;
        }

        /// <summary>
        /// Builds the list of UTM-only option names for messages. All names but the last are joined
        /// with ", " and then passed with the last name into the resource format. For example,
        /// names A, B and C give "A, B" and "C".
        /// </summary>
        private string GetInvalidGpsDisplayOptionString(Iprovider provider)
        {
            IdbField gpsDisplayField = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DisplayOptions_Virtual]["DSDBM_GPS_DISPLAY_OPTION"];
            var invalidOptionStrings = (from g in InvalidGpsDisplayOptions
                                       select gpsDisplayField.GetEnumString((int)g)).ToArray();

            return string.Format(Resources.Tk0_and_Tk1, string.Join(", ", invalidOptionStrings.Take(invalidOptionStrings.Count() - 1)), invalidOptionStrings.Last());
        }

        /*
         * DSDBM_GPS_LOCATION_SERVICES_ENABLED is only used when a P25 Nmea is enabled.
         * 
         * if the provider has no profiles using P25_NMEA, DSDBM_GPS_LOCATION_SERVICES_ENABLED is set to 1 to allow use of GARTENO_SDM_AVL only mode
         * If the provider has at least 1 profile using P25_NMEA as the GPS reporting format then DSDBM_GPS_LOCATION_SERVICES_ENABLED is set to 0 as
         * the SFE GARTENO_SDM_AVL would be using unnecessary data
        */
        public virtual void BackwardsCompatibilitySetGartenoSdmAvl(Iprovider currentProvider, Iprovider sourceProvider, 
            Iprovider destProvider, ChannelProfile channelProfile)
        {
            // Whether P25 NMEA is in use is decided from currentProvider's channel profiles, and
            // the result is written to GPS record 1 of destProvider.
            IdbField gpsLocationServicesEnabled = destProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS].Fields["DSDBM_GPS_LOCATION_SERVICES_ENABLED"];

            if (channelProfile.AnyProfileSetToP25Nmea(currentProvider))
            {
                gpsLocationServicesEnabled.set_ValueLong(1, 0);
            }
            else
            {
                gpsLocationServicesEnabled.set_ValueLong(1, 1);
            }
        }

        /// <summary>
        /// Fails with a message when some channel profiles use P25 NMEA while others use the
        /// Garteno SDM AVL format; either one alone passes.
        /// </summary>
        public virtual bool BackwardsCompatibilityCheckForMultipleReportingFormats(Iprovider provider, ITransMessage messenger,
            ChannelProfile channelProfile)
        {
            // The target version cannot hold P25 NMEA and Garteno SDM AVL formats at the same time.
            if (channelProfile.AnyProfileSetToP25Nmea(provider) && channelProfile.AnyProfileSetToGartenoSdmAvl(provider))
            {
                messenger.MsgBox(Resources.MultipleReportingFormatsNotSupportedInTheTargetDatabaseVersion, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public virtual bool BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(Iprovider provider, ITransMessage messenger,
            ChannelProfile channelProfile)
        {
            // Collects channel profile records that are trunked and also report in P25 NMEA
            // format. A single such record is enough to fail the check.
            IEnumerable<int> trunkedP25NmeaProfileRecords = from recordNumber in provider.Items[(int)dsdbm_items_main.DSDBM_Items_ChannelProfiles].RecordNumbers
                                                            where channelProfile.IsProfileTrunked(provider, recordNumber) && channelProfile.GetGpsReportingFormat(provider, recordNumber) == locrep_gpsReportingFormat_t.LOCREP_FORMAT_P25_NMEA
                                                            select recordNumber;

            if (trunkedP25NmeaProfileRecords.Any())
            {
                messenger.MsgBox(Resources.P25NmeaOnTrunkedNetworkNotSupportedInTheTargetDatabaseVersion, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }
        #endregion

        /// <summary>
        /// Upgrade step for manual emergency response. It clears GPSEnabled on record 1 when GPS is
        /// on, location services are off, at least one network enables manual response and nothing
        /// sends position on PTT. The downgrade method below undoes this.
        /// </summary>
        public virtual void BackwardsCompatibilityUpgradeLocationReportingForManualResponse(Iprovider destProvider, bool sendOnPttMenuEnabled)
        {
            IdbItem networks = destProvider.Items[(int)dsdbm_items_main.DSDBM_Items_Networks];
            IdbItem gps = destProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];

            // Reads without a record number, while the write below targets record 1 of the
            // singular GPS item.
            if (gps["GPSEnabled"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_ENABLED
                && gps["DSDBM_GPS_LOCATION_SERVICES_ENABLED"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_DISABLED
                && networks.RecordNumbers.Any(r => networks["DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"].get_ValueLong(r) == (int)dsdbm_enable_t.DSDBM_ENABLED)
                && SendOnPttDisabled(gps, sendOnPttMenuEnabled))
            {
                gps["GPSEnabled"].set_ValueLong(1, 0);
            }
        }

        /// <summary>
        /// Downgrade counterpart. When GPS is off, a network enables manual response and nothing
        /// sends position on PTT, it sets GPSEnabled to 1 and location services to 0. That is the
        /// state the upgrade step turns back into GPS off.
        /// </summary>
        public virtual void BackwardsCompatibilityDowngradeLocationReportingForManualResponse(Iprovider destProvider, bool sendOnPttMenuEnabled)
        {
            IdbItem networks = destProvider.Items[(int)dsdbm_items_main.DSDBM_Items_Networks];
            IdbItem gps = destProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];
            
            if (gps["GPSEnabled"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_DISABLED
                && networks.RecordNumbers.Any(r => networks["DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"].get_ValueLong(r) == (int)dsdbm_enable_t.DSDBM_ENABLED)
                && SendOnPttDisabled(gps, sendOnPttMenuEnabled))
            {
                gps["GPSEnabled"].set_ValueLong(1, 1);
                gps["DSDBM_GPS_LOCATION_SERVICES_ENABLED"].set_ValueLong(1, 0);
            }
        }

        // Check Send On PTT is turned off before enabling DSDBM_GPS_LOCATION_SERVICES_ENABLED
        private bool SendOnPttDisabled(IdbItem gps, bool sendOnPttEnabled)
        {
            return gps["GPSNetworkSendPosOnPTT"].get_ValueNumList(1).All(v => v == (int)locrep_networkSendPosOnPtt_t.LOCATION_NEVER_SEND) &&
                              gps["GPSNetworkSendPosOnEPTT1"].get_ValueNumList(1).All(v => v == (int)locrep_networkSendPosOnPtt_t.LOCATION_NEVER_SEND) &&
                              gps["GPSNetworkSendPosOnEPTT2"].get_ValueNumList(1).All(v => v == (int)locrep_networkSendPosOnPtt_t.LOCATION_NEVER_SEND) &&
                              !sendOnPttEnabled;
        }

        /// <summary>
        /// Rejects repeated speeds among the virtual threshold records and then sorts them by
        /// speed. For example, speeds 10, 20, 10 give 2 distinct values against 3 records and fail,
        /// and nothing is sorted; speeds 20, 10 pass and become 10, 20.
        /// </summary>
        internal virtual bool ValidateDistanceSpeedThreshold(Iprovider provider, ITransMessage messenger)
        {
            //Gets a list of the Gps Speed thresholds
            IdbField gpsThresholdSpeedField = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds_Virtual].Fields["DSDBM_GPS_SPEED_THRESHOLD"];
            // The query is lazy and runs once for Distinct and once for Count, reading the same
            // unchanged field values both times.
            IEnumerable<int> gpsThresholdSpeeds = gpsThresholdSpeedField.RecordNumbers.Select(rec => gpsThresholdSpeedField.get_ValueLong(rec));
            
            if (gpsThresholdSpeeds.Distinct().Count() != gpsThresholdSpeeds.Count())
            {
                messenger.MsgBox(Resources.DistanceSpeedThresholdValuesAreDuplicate, MsgBoxStyle.Exclamation);
                return false;
            }

            provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds_Virtual].SortValuesByField("DSDBM_GPS_SPEED_THRESHOLD");

            return true;
        }

        /// <summary>
        /// Passes at once if any of the optional extensions, RMC or GGA payload boxes is 1.
        /// Otherwise it warns, and only an Abort answer blocks the change; any other answer lets
        /// the settings stand with no payload selected.
        /// </summary>
        public virtual bool ValidateOneOrMorePayloadCheckBoxIsTicked(Itier tier)
        {
            IdbItem gpsItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];

            if ((gpsItem.Fields["DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS"].get_ValueLong() == 1)
                || (gpsItem.Fields["DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA"].get_ValueLong() == 1)
                || (gpsItem.Fields["DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA"].get_ValueLong() == 1))
            {
                return true;
            }
            else
            {
                if (tier.Messenger.MsgBox(Resources.LocationReportingWithoutNmeaPayload, MsgBoxStyle.Exclamation) == MsgBoxResult.Abort)
                {
                    return false;
                }
            }

            return true;
        }

        public virtual bool IsP25NmeaOptionalExtensionsEnabled(Iprovider provider)
        {
            IdbItem gpsItem = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];
            return (gpsItem["DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS"].get_ValueLong() == 1);
        }

        /// <summary>
        /// Only clearing the optional extensions (value false) is checked. Clearing fails when the
        /// GPS show menu item, the GPS logs menu item or the send-logs function key is in use,
        /// unless some channel profile uses DEPI.
        /// </summary>
        public virtual bool ValidateChangeOfOptionalExtensions(Itier tier, Menu menu, FunctionKeys fKeys, bool value, ChannelProfile channelProfile)
        {
            // Do not allow changes if GPS logs is enabled in a menu or function key
            if (! value)
            {
                if (menu.IsMenuItemEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MENU_STRUCTURE, uichwm_menuActionId_t.PCAPPS_SHOW_GPS)
                    || menu.IsMenuItemEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MENU_STRUCTURE, uichwm_menuActionId_t.PCAPPS_ENABLE_GPS_LOGS)
                    || fKeys.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_SEND_GPS_LOGS))
                {
                    // NMEA Over DEPI is exception as the menu and FK is a trigger for DEPI requirement
                    if (! channelProfile.AnyProfileSetToDepi(tier.CurrentProvider))
                    {
                        tier.Messenger.MsgBox(Resources.CannotDisableOptionalExtensionsWhileGpsLogsIsEnabled, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Validates a new periodic interval against the profile's stored suppression time. An
        /// interval of 0 (periodic off) always passes; otherwise it must be strictly greater. For
        /// example, suppression 30 with interval 30 fails, and interval 31 passes.
        /// </summary>
        public virtual bool ValidateReportingInterval(Iprovider provider, ITransMessage messenger, int reportingInterval, int recordNumber)
        {
            int reportSuppressionTime = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers]["DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"].get_ValueLong(recordNumber);

            if (reportingInterval == 0 || reportingInterval > reportSuppressionTime)
            {
                return true;
            }

            messenger.MsgBox(Resources.ReportingIntervalMustBeGreaterThanReportSuppressionTime, MsgBoxStyle.Exclamation);

            return false;
        }

        /// <summary>
        /// Mirror of the interval check, with the new suppression time and the stored interval. For
        /// example, interval 60 with suppression 60 fails and 59 passes, and a stored interval of 0
        /// accepts any suppression time.
        /// </summary>
        public virtual bool ValidateReportSuppressionTime(Iprovider provider, ITransMessage messenger, int suppressionTime, int recordNumber)
        {
            int reportingInterval = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers]["DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"].get_ValueLong(recordNumber);

            if (reportingInterval == 0 || reportingInterval > suppressionTime)
            {
                return true;
            }

            messenger.MsgBox(Resources.ReportSuppressionTimeMustBeLessThanReportingInterval, MsgBoxStyle.Exclamation);

            return false;
        }

        /// <summary>
        /// oldProvider holds the singular GPS settings and per-record MPT/DMR fields, and
        /// newProvider receives the report trigger profiles. One profile is shared by all networks,
        /// and a separate profile is made for each MPT/DMR record with interval reporting enabled.
        /// </summary>
        public virtual void BackwardsCompatibilityUpgradeToReportTriggerProfiles(Iprovider oldProvider, Iprovider newProvider)
        {
            // The singuler records for Gps settings (DSDBM_Items_GPS) and Gps distance threshold (DSDBM_Items_GPS_DistanceSpeedThresholds) 
            // are copied over from source to dest database in BackwardsCompatibilityCopyItemFromDatabase(). Remaining functons in this function
            // shall populate these singular records to initial profile.
            IdbItem gps = oldProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];
            IdbItem reportTriggers = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers];
            IdbItem gpsDistanceThresholds = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds];
            IdbItem alphaLabels = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_Alpha_Labels];
            // Stays 0 when GPS reporting is off in the old database, so every network gets profile
            // id 0 and the copy block below is skipped.
            int newProfileId = 0;

            if (IsGpsReportingCheckboxChecked(oldProvider))
            {
                newProfileId = CreateTriggerProfile(reportTriggers, alphaLabels);
            }

            IdbItem networks = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_Networks];
            foreach (int r in networks.RecordNumbers)
            {
                // Every network record gets the same id, so all networks share the one profile
                // built from the singular GPS settings.
                networks["DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID"].set_ValueLong(r, newProfileId);
            }
            
            if (newProfileId > 0)
            {
                // newProfileId is used directly as the report trigger record number, because
                // CreateTriggerProfile makes the profile id equal to the record it adds.
                reportTriggers["DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT"].set_ValueLong(newProfileId, gps["GPSSendOnEmergencyCallout"].get_ValueLong());
                reportTriggers["DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR"].set_ValueLong(newProfileId, gps["DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR"].get_ValueLong());

                //Some fields are only set in a secure prod
                if (gps.Fields.Exists(AdvancedLocationReportingFields.First()))
                {
                    foreach (string newReportFormatField in AdvancedLocationReportingFields)
                    {
                        reportTriggers[newReportFormatField].set_ValueLong(newProfileId, gps[newReportFormatField].get_ValueLong());
                    }
                }

                if (oldProvider.Items.Exists((int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds))
                {
                    // Threshold records were already copied from the old singular layout. Each one
                    // is now tied to the shared network profile, whatever id it held before.
                    IdbField gpsThresholdSpeedProfileId = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds]["DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"];
                    foreach (int rec in gpsThresholdSpeedProfileId.RecordNumbers)
                    {
                        gpsThresholdSpeedProfileId.set_ValueLong(rec, newProfileId);
                    }
                }
            }

            if (oldProvider.Items.Exists((int)dsdbm_items_main.DSDBM_MptDmrTpsGps))
            {
                IdbItem mptDmrTpsGps = oldProvider.Items[(int)dsdbm_items_main.DSDBM_MptDmrTpsGps];
                foreach (int r in mptDmrTpsGps.RecordNumbers)
                {
                    // An MPT/DMR record with interval reporting disabled gets no profile (id 0),
                    // and none of its other reporting values are carried over.
                    if (mptDmrTpsGps["DSDBM_MPT_GPS_REPORTING_INTERVAL_ENABLED"].get_ValueLong(r) == (int)dsdbm_enable_t.DSDBM_DISABLED)
                    {
                        newProvider.Items[(int)dsdbm_items_main.DSDBM_MptDmrTpsGps]["DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"].set_ValueLong(r, 0);
                        continue;
                    }

                    // Each enabled MPT/DMR record gets its own new profile, even when two records
                    // hold identical settings.
                    int profileId = CreateTriggerProfile(reportTriggers, alphaLabels);
                    newProvider.Items[(int)dsdbm_items_main.DSDBM_MptDmrTpsGps]["DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"].set_ValueLong(r, profileId);

                    reportTriggers["DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"].set_ValueLong(profileId, mptDmrTpsGps["DSDBM_MPT_GPS_REPORT_SUPPRESSION_TIME"].get_ValueLong(r));
                    
                    int mptPeriodicRepotInterval = mptDmrTpsGps["DSDBM_MPT_GPS_REPORTING_INTERVAL"].get_ValueLong(r);
                    reportTriggers["DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"].set_ValueLong(profileId, mptPeriodicRepotInterval);
                    reportTriggers["DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION"].set_ValueLong(profileId, mptDmrTpsGps["DSDBM_MPT_GPS_INTERVAL_RANDOM"].get_ValueLong(r));
                    reportTriggers["DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP"].set_ValueLong(profileId, mptDmrTpsGps["DSDBM_MPT_AVL_STARTUP_MESSAGE_ENABLED"].get_ValueLong(r));

                    int distanceSpeedThreshold = mptDmrTpsGps["DSDBM_MPT_GPS_REPORT_TRIGGER_DELTA_DISTANCE"].get_ValueLong(r);
                    // A delta distance of 0 adds no threshold record. A non-zero value is stored
                    // scaled by 100 in a new threshold record owned by this profile; for example,
                    // 5 is stored as 500, and the downgrade divides it back to 5.
                    if (distanceSpeedThreshold != 0)
                    {
                        int newDistanceSpeedRecord = gpsDistanceThresholds.AddRecord();
                        gpsDistanceThresholds["DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"].set_ValueLong(newDistanceSpeedRecord, profileId);
                        gpsDistanceThresholds["DSDBM_GPS_DISTANCE_THRESHOLD"].set_ValueLong(newDistanceSpeedRecord, distanceSpeedThreshold * 100);
                    }
                }
            }
        }

        /// <summary>
        /// Adds a report trigger record and uses the returned record number as the profile id, so
        /// lookups by id and by record agree for profiles made here. It also adds an alpha label of
        /// the report trigger type whose text is formatted from the id.
        /// </summary>
        private int CreateTriggerProfile(IdbItem reportTriggers, IdbItem alphaLabels)
        {
            int profileId = reportTriggers.AddRecord();

            reportTriggers["DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID"].set_ValueLong(profileId, profileId);

            int labelRecord = alphaLabels.AddRecord();
            alphaLabels["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(labelRecord, string.Format(Resources.Profile_Tk0_, profileId));
            alphaLabels["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(labelRecord, (int)dsdbm_alphaLabelType_t.DSDBM_ALT_REPORT_TRIGGER_PROFILES);

            // The label pointer stores the label record number minus one; for example, label
            // record 3 is stored as pointer 2.
            reportTriggers["DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER"].set_ValueLong(profileId, labelRecord - 1);

            return profileId;
        }

        /// <summary>
        /// Reverse of the upgrade. Only one network profile is written back into GPS record 1 and
        /// the old threshold records, while each MPT/DMR record is rebuilt from the profile it
        /// points to.
        /// </summary>
        public virtual void BackwardsCompatibilityDowngradeFromReportTriggerProfiles (Iprovider oldProvider, Iprovider newProvider)
        {
            IdbItem gps = oldProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS];
            IdbItem reportTriggers = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_ReportTriggers];
            IdbItem gpsDistanceThresholds = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds];
            // The first non-zero profile id found among network records.
            // BackwardsCompatibilityCheckReportTriggerProfiles fails when networks use more than
            // one distinct id, so after that check passes this is the only one. A result of 0
            // means no network uses a profile, and the singular GPS settings are left unchanged.
            int preservedProfileId = GetConvOrP25AssignedTriggerProfileIds(newProvider).FirstOrDefault();
            int r;

            if (preservedProfileId != 0)
            {
                // Downgrade looks the record up by id, because profiles edited in the newer layout
                // need not have id equal to record number.
                r = GetProfileRecordById(newProvider, preservedProfileId);

                gps["GPSSendOnEmergencyCallout"].set_ValueLong(1, (int)reportTriggers["DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT"].get_ValueLong(r));
                gps["DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR"].set_ValueLong(1, reportTriggers["DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR"].get_ValueLong(r));

                //Some fields are only set in a secure prod
                if (gps.Fields.Exists(AdvancedLocationReportingFields.First()))
                {
                    foreach (string newReportFormatField in AdvancedLocationReportingFields)
                    {
                        gps[newReportFormatField].set_ValueLong(1, reportTriggers[newReportFormatField].get_ValueLong(r));
                    }
                }

                if (oldProvider.Items.Exists((int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds))
                {
                    // The old threshold item is emptied first and then refilled with just the
                    // records whose profile id matches the preserved profile. Thresholds of other
                    // profiles are not carried back.
                    oldProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds].EmptyItem(true);
                    newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds].CopyToItemByFilterLong(oldProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds], "DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID", preservedProfileId);
                }
            }

            if (oldProvider.Items.Exists((int)dsdbm_items_main.DSDBM_MptDmrTpsGps))
            {
                IdbItem mptDmrTpsGps = oldProvider.Items[(int)dsdbm_items_main.DSDBM_MptDmrTpsGps];

                foreach (int rec in mptDmrTpsGps.RecordNumbers)
                {
                    int profileId = newProvider.Items[(int)dsdbm_items_main.DSDBM_MptDmrTpsGps]["DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"].get_ValueLong(rec);
                    // A profile id of 0 leaves that old MPT/DMR record untouched, so its existing
                    // values remain.
                    if (profileId != 0)
                    {
                        r = GetProfileRecordById(newProvider, profileId);

                        mptDmrTpsGps["DSDBM_MPT_GPS_REPORT_SUPPRESSION_TIME"].set_ValueLong(rec, reportTriggers["DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"].get_ValueLong(r));

                        int mptPeriodicRepotInterval = reportTriggers["DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"].get_ValueLong(r);
                        // The old layout has a separate enable flag. A profile interval of 0
                        // becomes flag 0 with the interval field set to 10, and any other interval
                        // becomes flag 1 with that interval.
                        bool periodicEnabled = (mptPeriodicRepotInterval == 0) ? false : true;
                        mptDmrTpsGps["DSDBM_MPT_GPS_REPORTING_INTERVAL_ENABLED"].set_ValueLong(rec, (periodicEnabled) ? 1 : 0);
                        mptDmrTpsGps["DSDBM_MPT_GPS_REPORTING_INTERVAL"].set_ValueLong(rec, (periodicEnabled) ? mptPeriodicRepotInterval : 10);                    
                        mptDmrTpsGps["DSDBM_MPT_GPS_INTERVAL_RANDOM"].set_ValueLong(rec, reportTriggers["DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION"].get_ValueLong(r));
                        mptDmrTpsGps["DSDBM_MPT_AVL_STARTUP_MESSAGE_ENABLED"].set_ValueLong(rec, reportTriggers["DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP"].get_ValueLong(r));

                        int distanceSpeedRecord = GetDistanceSpeedRecordForProfile(newProvider, profileId);
                        // Only the first threshold record of the profile is used, and its distance
                        // is divided by 100 with integer division. For example, 550 becomes 5, and
                        // a profile without thresholds writes 0.
                        mptDmrTpsGps["DSDBM_MPT_GPS_REPORT_TRIGGER_DELTA_DISTANCE"].set_ValueLong(rec, (distanceSpeedRecord != 0) ? gpsDistanceThresholds["DSDBM_GPS_DISTANCE_THRESHOLD"].get_ValueLong(distanceSpeedRecord) / 100 : 0);
                    }
                }
            }
        }

        /// <summary>
        /// Returns the first threshold record owned by the profile, or 0 when it has none.
        /// </summary>
        private int GetDistanceSpeedRecordForProfile(Iprovider provider, int profileId)
        {
            IdbItem distanceSpeedThresholds = provider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds];
            return distanceSpeedThresholds.RecordNumbers.Where(recordNumber => distanceSpeedThresholds["DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"].get_ValueLong(recordNumber) == profileId).FirstOrDefault();
        }

        /// <summary>
        /// Lazily yields the profile id of each network record, skipping 0. Repeats are kept, so
        /// callers apply Distinct or FirstOrDefault as they need.
        /// </summary>
        private IEnumerable<int> GetConvOrP25AssignedTriggerProfileIds(Iprovider provider)
        {
            IdbField profileIdField = provider.Items[(int)dsdbm_items_main.DSDBM_Items_Networks]["DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID"];

            return from recordNumber in profileIdField.RecordNumbers
                   select new { recordNumber, profileId = profileIdField.get_ValueLong(recordNumber) } into c
                   where c.profileId != 0
                   select c.profileId;
        }

        /// <summary>
        /// Fails when networks use more than one distinct profile id. The message wording differs
        /// for a DMR tier that is not tri-mode.
        /// </summary>
        public virtual bool BackwardsCompatibilityCheckReportTriggerProfiles(Iprovider newProvider, ITransMessage messenger)
        {
            IEnumerable<int> usedProfileIds = GetConvOrP25AssignedTriggerProfileIds(newProvider);

            string message = (CommonGlobals.IsDmrProgTier(newProvider.TierName) && !CommonGlobals.IsTriModeProgTier(newProvider.TierName)) ?
                                    Resources.BackwardsCompatibilityMultipleTriggerProfilesNotSupportedDmr :
                                    Resources.BackwardsCompatibilityMultipleTriggerProfilesNotSupported;

            if (usedProfileIds.Distinct().Count() > 1)
            {
                messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                return false;
            }

            if (newProvider.Items.Exists((int)dsdbm_items_main.DSDBM_MptDmrTpsGps))
            {
                //To find out if the DMR MPT GPS is only reporting on one distance speed threshold.
                IdbField mptDmrProfileIdField = newProvider.Items[(int)dsdbm_items_main.DSDBM_MptDmrTpsGps]["DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"];
                // Distinct non-zero profile ids held by MPT/DMR records.
                var mptDmrTriggerProfileIds = (from recordNumber in mptDmrProfileIdField.RecordNumbers
                                              select new { recordNumber, profileId = mptDmrProfileIdField.get_ValueLong(recordNumber)} into c
                                              where c.profileId != 0
                                              select c.profileId).Distinct().ToArray();

                //Find out how many distance speed threshold profiles exist
                IdbField distanceSpeedThresholdsProfileField = newProvider.Items[(int)dsdbm_items_main.DSDBM_Items_GPS_DistanceSpeedThresholds]["DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID"];
                // Profile id of every threshold record, with repeats kept, so the count per id is
                // the number of thresholds that profile owns.
                int[] distanceSpeedThresholds = (from recordNumber in distanceSpeedThresholdsProfileField.RecordNumbers
                                                  select distanceSpeedThresholdsProfileField.get_ValueLong(recordNumber)).ToArray();

                //To find out if the DMR MPT GPS is only reporting on one distance speed threshold.
                /*if there is a profile for MPT DMR and there are more than one distance speed threshold profile id,
                 * 'id' is a profile id from MPT GPS. 'distanceSpeedThresholds' is an array of profile id(s) from the DistanceSpeedThreshold.
                 * IF an element in mptDmrTriggerProfileIds is found twice in distanceSpeedThresholds array, it means that the same profile id is reporting for distance speed 
                 * as well as on the MPT GPS.
                 * As MPT and scan reporting trigger profiles are not supported in backward compablity only 1.5.0 Garteno Sdm target version, we need to throw a warning
                 * asking to use the same profile id for both MPT and distance speed threshold. */

                if (mptDmrTriggerProfileIds.Any(id => distanceSpeedThresholds.Count(dId => id == dId) > 1))
                {
                    messenger.MsgBox(Resources.BackwardsCompatibilityMultipleDistanceSpeedThresholdsNotSupportForMptDmr, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }
    }
}
