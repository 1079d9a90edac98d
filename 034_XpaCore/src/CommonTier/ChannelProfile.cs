using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Class containing business logic related to network profile items and member fields
    /// that is shared between many workstation components.
    /// </summary>
    /// <remarks>In future versions of MTSS it is hoped that some of the methods implemented in this class
    /// will not be required.</remarks>
    public class ChannelProfile
    {
        private const int CurrentNetworkItemNumber = 1107;

        /// <summary>
        /// Obtains the record number of the profile currently configured in the database
        /// </summary>
        /// <param name="provider">Database provider</param>
        public virtual int GetCurrentProfileRecord(Iprovider provider)
        {
            // The current network number is always read from record 1 of this item.
            return provider
                .Items[CurrentNetworkItemNumber]

                // Current Mode/Network
                .Fields["CurrentNetworkNr"].get_ValueLong(1);
        }

        /// <summary>
        /// Obtains the record number of the profile with the given ID.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="profileId">The ID of the profile whose record number is sought.</param>
        /// <returns>The first matching record number, or -1 if no profile has the given ID.</returns>
        public virtual int GetProfileRecordNrByID(Iprovider provider, int profileId)
        {
            var profileIdField = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].Fields["NetworkIDTracker"];
            // When several records hold the same ID, the lowest enumerated record is returned.
            var matches = profileIdField.RecordNumbers.Where(record => profileIdField.get_ValueLong(record) == profileId);
            // The query is enumerated twice. An empty result gives -1, which callers must check
            // before using it as a record number.
            return !matches.Any() ? -1 : matches.First();
        }

        /// <summary>
        /// Get the signalling ID for the profile with the given record number.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>The signalling ID</returns>
        public virtual int GetSignallingId(Iprovider provider, int recordNumber)
        {
            return provider
                .Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].Fields["NetworkSignallingID"]
                .get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Get the signalling type for the profile with the given record number.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>The signalling type enum value</returns>
        public virtual cpcvnw_networkType_t GetSignallingType(Iprovider provider, int recordNumber)
        {
            return (cpcvnw_networkType_t)provider
                .Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].Fields["SignallingType"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Get the modulation type for the profile with the given record number.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>The modulation type enum value</returns>
        public virtual cpapcv_networkModulationType_t GetModulationType(Iprovider provider, int recordNumber)
        {
            return (cpapcv_networkModulationType_t)provider
                .Items[(int)dsdbm_items_main.DSDBM_NETWORK_ITEM].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Get the dual mode TX setting for the profile with the given record number.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>The dual mode TX enum value</returns>
        public virtual dsdbm_apcoTalkback_t GetDualModeTx(Iprovider provider, int recordNumber)
        {
            return (dsdbm_apcoTalkback_t)provider
                .Items[(int)dsdbm_items_main.DSDBM_NETWORK_ITEM]["DSDBM_APCO_DUAL_TX_MODE"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Returns whether the network signal type is DMR conventional data.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>True if the network signal type is DMR Data, otherwise, false</returns>
        public virtual bool IsNetworkTypeDmrConventional(Iprovider provider, int recordNumber)
        {
            return GetSignallingType(provider, recordNumber) == cpcvnw_networkType_t.CPCVNW_DMR_NETWORK;
        }

        /// <summary>
        /// Returns whether any of the profiles has a network signal type of DMR conventional data.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <returns>True if at least one profile has a network signal type of DMR Data, otherwise, false</returns>
        public virtual bool IsAnyNetworkTypeDmrConventional(Iprovider provider)
        {
            var records = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].RecordNumbers;
            // An empty profile list gives false.
            return records.Any(r => IsNetworkTypeDmrConventional(provider, r));
        }

        /// <summary>
        /// Check whether the profile at the given record number is set to trunked modulation type.
        /// </summary>
        /// <returns>True for modulation type trunked, otherwise, false.</returns>
        public virtual bool IsProfileTrunked(Iprovider provider, int recordNumber)
        {
            return GetModulationType(provider, recordNumber) ==
                cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK;
        }

        /// <summary>
        /// Check whether the profile at the given record number is set to analog modulation type.
        /// </summary>
        /// <returns>True for modulation type analog, otherwise, false.</returns>
        public virtual bool IsProfileAnalog(Iprovider provider, int recordNumber)
        {
            return GetModulationType(provider, recordNumber) ==
                cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK;
        }

        /// <summary>
        /// Returns whether the profile is set to analog, or to a digital mode that has been configured in the codeplug to have
        /// an analog transmitter.
        /// </summary>
        public virtual bool IsProfileAnalogOrDualWithAnalogTx(Iprovider provider, int recordNumber)
        {
            var modType = GetModulationType(provider, recordNumber);
            var dualTx = GetDualModeTx(provider, recordNumber);

            // The dual mode transmit setting only counts for APCO modulation. Trunked profiles
            // never count as analog here, whatever that setting holds.
            return modType == cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK ||
                (modType == cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK &&
                    dualTx == dsdbm_apcoTalkback_t.DSDBM_ANALOG_TALKBACK);
        }

        /// <summary>
        /// Returns whether the profile transmits in analog.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>True if the profile has an analog transmitter, otherwise, false</returns>
        public virtual bool IsAnalogTx(Iprovider provider, int recordNumber)
        {
            // Which rule applies depends on whether the APCO network item exists. With the item,
            // analog means analog modulation, or APCO with an analog dual mode transmitter.
            // Without it, every type except DMR conventional counts as analog.
            if (provider.Torso().DSDBM_APCO_NETWORK.Exists())
            {
                return IsProfileAnalogOrDualWithAnalogTx(provider, recordNumber);
            }

            return !IsNetworkTypeDmrConventional(provider, recordNumber);
        }

        /// <summary>
        /// Gets the relationship to the signalling system item used by the profile's signalling type.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <returns>The relationship to the signalling system, or an empty relationship if there is none</returns>
        public virtual IForeignKeyRelationship GetSignallingTypeRelationship(Iprovider provider, int recordNumber)
        {
            // Types with no signalling system item, including NONE, get an empty relationship.
            switch (GetSignallingType(provider, recordNumber))
            {
                case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK:
                    return new IdOnlyForeignKeyRelationship((int)dsdbm_items_main.DSDBM_NETWORK_SELCALL_ITEM, "SignalSystemId");
                case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK:
                    return new IdOnlyForeignKeyRelationship(64, "DTMFNetworkSigSystemID");
                case cpcvnw_networkType_t.CPCVNW_T99_NETWORK:
                    return new IdOnlyForeignKeyRelationship(37, "T99NetworkID");
                case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK:
                    return new IdOnlyForeignKeyRelationship(146, "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID");
                case cpcvnw_networkType_t.CPCVNW_DMR_NETWORK:
                    return new IdOnlyForeignKeyRelationship(85, "DSDBM_NETWORK_DMR_T2_SYSTEM_ID");
                default:
                    return new EmptyForeignKeyRelationship();
            }
        }

        /// <summary>
        /// Updates the signalling ID of the profile after its signalling type has changed.
        /// </summary>
        /// <param name="tierName">The name of the current tier</param>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        public virtual void OnSignallingTypeChanged(string tierName, Iprovider provider, int recordNumber)
        {
            var isPhase2Tier = CommonGlobals.IsApcoPhase2Tier(tierName);

            // APCO programming tiers that are not phase 2 never change the signalling ID here.
            if (CommonGlobals.IsApcoProgTier(tierName) && !isPhase2Tier)
            {
                return;
            }

            var networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS];
            var signallingType = GetSignallingType(provider, recordNumber);
            var profileId = networkItem.Fields["NetworkIDTracker"].get_ValueLong(recordNumber);

            // On phase 2 tiers, every signalling type other than NONE and SELCALL uses the
            // profile's own ID as its signalling ID, rather than an ID from a signalling system
            // item.
            if (isPhase2Tier &&
                signallingType != cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK &&
                signallingType != cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED)
            {
                networkItem.Fields["NetworkSignallingID"].set_ValueLong(recordNumber, profileId);
                return;
            }

            // Otherwise the profile points at the first entry of the signalling system item for
            // its type. First throws if that item has no entries.
            var relationship = GetSignallingTypeRelationship(provider, recordNumber);
            networkItem.Fields["NetworkSignallingID"].set_ValueLong(recordNumber, relationship.GetItems(provider).First().Key);
        }

        /// <summary>
        /// Sets the signalling ID of a repeated profile to the given profile ID where the signalling type requires it.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The record number for this network profile</param>
        /// <param name="profileId">The ID of the profile</param>
        public virtual void UpdateSignallingIdOnRepeat(Iprovider provider, int recordNumber, int profileId)
        {
            var signallingType = GetSignallingType(provider, recordNumber);

            // NONE and SELCALL keep their existing signalling ID. Every other type takes the
            // profile ID, matching the phase 2 rule in OnSignallingTypeChanged.
            if (signallingType != cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED &&
                signallingType != cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK)
            {
                provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].Fields["NetworkSignallingID"]
                    .set_ValueLong(recordNumber, profileId);
            }
        }

        /// <summary>
        /// Returns whether any signalling is sent on PTT press or release for the profile.
        /// </summary>
        public virtual bool IsPttSignallingConfigured(Iprovider provider, int recordNumber)
        {
            var networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS];
            var onPress = (pcapps_signalOnPttPress_t)networkItem.Fields["SignallingOnPTTPress"].get_ValueLong(recordNumber);
            var onRelease = (pcapps_signallingOnPTTRelease_t)networkItem.Fields["SignallingOnPTTRelease"].get_ValueLong(recordNumber);

            // This is true if either press or release sends anything. Both must be None for it to
            // be false.
            return onPress != pcapps_signalOnPttPress_t.PCAPPS_SIGNAL_ON_PTT_PRESS_NONE ||
                onRelease != pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_0_None;
        }

        /// <summary>
        /// Returns whether ANI is sent on PTT press or release for the profile.
        /// </summary>
        public virtual bool IsPttSignallingConfiguredToAni(Iprovider provider, int recordNumber)
        {
            var networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS];
            var onPress = (pcapps_signalOnPttPress_t)networkItem.Fields["SignallingOnPTTPress"].get_ValueLong(recordNumber);
            var onRelease = (pcapps_signallingOnPTTRelease_t)networkItem.Fields["SignallingOnPTTRelease"].get_ValueLong(recordNumber);

            // This is true if ANI is sent on press, on release, or on both.
            return onPress == pcapps_signalOnPttPress_t.PCAPPS_SIGNAL_ON_PTT_PRESS_ANI ||
                onRelease == pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_1_ANI;
        }

        /// <summary>
        /// Validate if signaling restriction on NO_SELCALL.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="messenger">Tier messenger</param>
        /// <returns>true if no more selcall network's exists. otherwise, returns false.</returns>
        public virtual bool ValidateNoSelcallNetworks(Iprovider provider, ITransMessage messenger)
        {
            // An empty selcall list passes without a message. Any selcall record at all fails with
            // a warning.
            if (provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_SELCALL_ITEM].RecordCount == 0)
            {
                return true;
            }

            messenger.MsgBox(Resources.SelcallNotSupportedInTargetDatabaseVersion, MsgBoxStyle.Exclamation);
            return false;
        }

        /// <summary>
        /// Initialise networks for a new radio item
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="newItemNumber">Item number for the new radio item</param>
        public virtual void InitialiseNetworkRecordsForNewItem(Iprovider provider, dsdbm_items_main newItemNumber)
        {
            var networkListItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS];
            var newItem = provider.Items[(int)newItemNumber];

            // Initialise networks for new item, use profile list as template
            while (newItem.RecordCount < networkListItem.RecordCount)
            {
                newItem.AddRecord();
            }
        }

        /// <summary>
        /// Set the operation enums to disabled for all profiles
        /// </summary>
        public virtual void DisablePhase2OperationInAllProfiles(Iprovider provider)
        {
            var phase2Item = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED_SETUP_PHASE2];

            var operationField = phase2Item.Fields["DSDBM_APCO_TRUNKED_PHASE2_OPERATION"];
            var invalidSaccHandlingField = phase2Item.Fields["DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT"];

            // Only profiles set to phase 2 preferred are changed. Their invalid SACCH burst limit
            // is reset together with them, and profiles with other settings keep their limit as it
            // is.
            foreach (var record in operationField.RecordNumbers)
            {
                if (operationField.get_ValueLong(record) ==
                    (int)cpapcv_phase2OperationPreference_t.cpapcv_phase2OperationPreference_1_Phase2Preffered)
                {
                    operationField.set_ValueLong(record,
                        (int)cpapcv_phase2OperationPreference_t.cpapcv_phase2OperationPreference_0_Disabled);

                    invalidSaccHandlingField.ResetToDefault(record);
                }
            }

            // Handle TX channel enablers
            var phase2ChannelItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED_SETUP_PKT_CHNL];
            var channelOperationField = phase2ChannelItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TYPE"];

            foreach (var record in channelOperationField.RecordNumbers)
            {
                // Channel records with this type value go back to their default, and all other
                // values stay as they are.
                if (channelOperationField.get_ValueLong(record) == 1)
                {
                    channelOperationField.ResetToDefault(record);
                }
            }
        }

        /// <summary>
        /// Checks if trunked networks of the same system (same wacn and SysId) have different phase2 settings.
        /// If found, the user is asked to confirm enabling phase2 on the profiles of that system that don't have it.
        /// </summary>
        /// <param name="provider">Source database provider</param>
        /// <param name="messenger">Tier messenger to show message box</param>
        /// <returns>False if the user declined the changes, otherwise true</returns>
        public virtual bool ValidateAndUpdatePhase2OperationOnMatchingProfiles(Iprovider provider,
            ITransMessage messenger)
        {
            // All phase 2 changes are collected here as deferred actions. Nothing is written to
            // the database until the user has confirmed.
            var dependencyCleanup =
                new DependencyCleanup(Resources.Phase2ConfigurationMustBeTheSameForAllProfilesOfTheSameSystem);

            var torso = provider.Torso();
            var networks = torso.DSDBM_NETWORKS;
            var apcoNetwork = torso.DSDBM_APCO_NETWORK;
            var apcoTrunked = torso.DSDBM_APCO_TRUNKED_SETUP;
            var apcoPhase2 = torso.DSDBM_APCO_TRUNKED_SETUP_PHASE2;

            // Only trunked profiles take part. Each profile is captured once into an array, so the
            // grouping below compares values as they were before any change.
            var trunkedNetworkProfiles = apcoNetwork
                .Where(r => r.DSDBM_NETWORK_MODULATION_TYPE == Garteno.DataSchema.cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)

                // Key by rec -> name, systemId, wacn, Phase2
                .Select(r => new
                {
                    RecordNumber = r.RecordNumber,
                    ProfileName = networks[r.RecordNumber].DSDBM_NETWORK_NAME_FOR_SERVICE_KIT,
                    SystemId = apcoTrunked[r.RecordNumber].DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX,
                    Wacn = apcoTrunked[r.RecordNumber].DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX,
                    Phase2 = apcoPhase2[r.RecordNumber].DSDBM_APCO_TRUNKED_PHASE2_OPERATION
                }).ToArray();

            var processed = new List<int>();

            foreach (var trunkedProfile in trunkedNetworkProfiles)
            {
                // Skip if we already processed this profile
                if (processed.Contains(trunkedProfile.RecordNumber))
                {
                    continue;
                }

                // Find all profiles that match our core trunked parameters
                // We split this out like so because we only want to process matching profiles once
                var matchingProfiles = trunkedNetworkProfiles
                    .Where(t => t.SystemId == trunkedProfile.SystemId &&
                                t.Wacn == trunkedProfile.Wacn).ToArray();

                // If all matching profiles have the same phase2 setting, no action is required.
                // Otherwise, we have some matching profiles set to phase2 and some that aren't. We need
                // to set the profiles that aren't to phase 2 and warn the user.
                if (!matchingProfiles.All(t => t.Phase2 == trunkedProfile.Phase2))
                {
                    // Only the profiles with phase 2 off are changed, and they are switched on. A
                    // mixed system is never resolved by turning phase 2 off.
                    var incompatibleProfileNames =
                        matchingProfiles.Where(p => !p.Phase2.ToBool());

                    foreach (var profileToUpdate in incompatibleProfileNames)
                    {
                        dependencyCleanup.AddAction(1,
                            profileToUpdate.RecordNumber, r =>
                            {
                                apcoPhase2[r].DSDBM_APCO_TRUNKED_PHASE2_OPERATION =
                                    dsdbm_enable_t.DSDBM_ENABLED;
                            },
                            Resources.Phase2OperationWillBeEnabledOnTheFollowingProfiles,
                            profileToUpdate.ProfileName);
                    }
                }

                processed.AddRange(matchingProfiles.Select(t => t.RecordNumber));
            }

            // Confirm with the user before we make any changes
            if (dependencyCleanup.HasMessages &&
                !messenger.RaiseConfirmDependentChanges(dependencyCleanup.ConfirmationQuestion,
                    dependencyCleanup.GetMessages()))
            {
                return false;
            }

            // Commit the changes
            if (dependencyCleanup.HasWorkTodo)
            {
                dependencyCleanup.ExecuteCleanupActions();
            }

            return true;
        }

        /// <summary>
        /// Validate the given squelch detect type with the selected signalling system.
        /// </summary>
        /// <param name="tier">The tier to which to display warning messages</param>
        /// <param name="recordNumber">The record of the network type being configured</param>
        /// <param name="newValue">The value to which the squelch detect type is being set</param>
        /// <returns>True if the configured signalling and squelch detect types are valid, otherwise, false</returns>
        public virtual bool ValidateSquelchDetectType(Itier tier, int recordNumber, cpcmbd_busyDetectType_t newValue)
        {
            // DMR conventional profiles accept any squelch detect type. All other profiles refuse
            // only DMR Data and show its display name in the warning.
            if (IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber))
            {
                return true;
            }

            if (newValue == cpcmbd_busyDetectType_t.CPCMBD_SYNC_BUSY_DETECT)
            {
                var modulationName = (tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS]
                    .Fields["RxBusyDetectType"].GetEnumString((int)newValue));

                tier.Messenger.MsgBox(Resources.SquelchDetectTypeCanOnlyBeSetTo_OnDmr, MsgBoxStyle.Exclamation, modulationName);

                return false;
            }

            return true;
        }

        /// <summary>
        /// Clears the Networks Item data acquisition profile ID if the network transmits in analog.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The network profile record to reset if required</param>
        public virtual void ResetDataAcquisitionProfileIfRequired(Iprovider provider, int recordNumber)
        {
            // Reset network record's data acquisition profile if it transmits in analog
            var networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_ITEM];

            // Some tiers have removed the fields from their UI, so we need to guard against that.
            if (!networkItem.Fields.Exists("DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID"))
            {
                return;
            }

            // The profile ID goes back to its default only when the profile transmits in analog.
            // Digital transmitters keep their data acquisition profile.
            if (IsProfileAnalogOrDualWithAnalogTx(provider, recordNumber))
            {
                networkItem["DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID"].ResetToDefault(recordNumber);
            }
        }

        /// <summary>
        /// Gets the GPS reporting format for the given network profile.
        /// </summary>
        /// <param name="provider">Database provider</param>
        /// <param name="recordNumber">The network profile record</param>
        /// <returns>The GPS reporting format, or SDM AVL if the network item doesn't exist</returns>
        public virtual locrep_gpsReportingFormat_t GetGpsReportingFormat(Iprovider provider, int recordNumber)
        { 
            // For Physical Terminals (for example, not a device simulator), the block order dependency between networks
            // and the schema we were using before means the query processing done in TM1d fails and doesn't throw an
            // error. This means that the profile item doesn't exist at this point during tiered task processing.
            if (!provider.Items.Exists((int) dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS))
            {
                return locrep_gpsReportingFormat_t.LOCREP_FORMAT_GARTENO_SDM;
            }

            var networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS];
            return (locrep_gpsReportingFormat_t)networkItem.Fields["DSDBM_NETWORK_GPS_REPORTING_FORMAT"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Determines if any of the network profiles is configured for GPS reporting in P25 NMEA format.
        /// </summary>
        /// <param name="provider">The database provider</param>
        /// <returns>True if any profile is configured to P25 NMEA GPS reporting format.</returns>
        public virtual bool AnyProfileSetToP25Nmea(Iprovider provider)
        {
            // An empty profile list gives false. This reads the list item directly, so it does not
            // share the fallback used for a missing item.
            var records = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].RecordNumbers;
            return records.Any(r => GetGpsReportingFormat(provider, r)
                == locrep_gpsReportingFormat_t.LOCREP_FORMAT_P25_NMEA);
        }

        /// <summary>
        /// Determines if any of the network profiles is configured for GPS reporting in DEPI LIP format.
        /// </summary>
        /// <param name="provider">The database provider</param>
        /// <returns>True if any profile is configured to DEPI LIP GPS reporting format.</returns>
        public virtual bool AnyProfileSetToDepi(Iprovider provider)
        {
            var records = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].RecordNumbers;
            return records.Any(r => GetGpsReportingFormat(provider, r)
                == (locrep_gpsReportingFormat_t)3);
        }

        /// <summary>
        /// Determines if any of the network profiles is configured for GPS reporting in SDM AVL format.
        /// </summary>
        /// <param name="provider">The database provider</param>
        /// <returns>True if any profile is configured to SDM AVL GPS reporting format.</returns>
        public virtual bool AnyProfileSetToGartenoSdmAvl(Iprovider provider)
        {
            var records = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].RecordNumbers;
            return records.Any(r => GetGpsReportingFormat(provider, r)
                == locrep_gpsReportingFormat_t.LOCREP_FORMAT_GARTENO_SDM);
        }

        /// <summary>
        /// Determines if any of the network profiles is configured for GPS reporting in DMR LIP format.
        /// </summary>
        /// <param name="provider">The database provider</param>
        /// <returns>True if any profile is configured to DMR LIP GPS reporting format.</returns>
        public virtual bool AnyProfileSetToGartenoDmrFormat(Iprovider provider)
        {
            var records = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS].RecordNumbers;
            return records.Any(r => GetGpsReportingFormat(provider, r)
                == (locrep_gpsReportingFormat_t)4);
        }

        /// <summary>
        /// Determines if a network profile is configured for GPS reporting.
        /// </summary>
        /// <param name="provider">The database provider</param>
        /// <param name="recordNumber">The network profile record</param>
        /// <param name="locationServices">The current location services ocx in use</param>
        /// <returns>True if GPS reporting is enabled for the network profile else false</returns>
        /// <remarks>
        /// This overload is a convenience method that doesn't check location reporting type.
        /// </remarks>
        public virtual bool IsGpsReportingEnabledForProfile(Iprovider provider, int recordNumber, LocationServices locationServices)
        {
            return IsGpsReportingEnabledForProfile(provider, recordNumber, locationServices, false);
        }

        /// <summary>
        /// Determines if a network profile is configured for GPS reporting.
        /// </summary>
        /// <param name="provider">The database provider</param>
        /// <param name="recordNumber">The network profile record</param>
        /// <param name="locationServices">The current location services ocx in use</param>
        /// <param name="checkType">If true, GPS reporting in DEPI LIP format will return true only if the profile modulation is trunked</param>
        /// <returns>True if GPS reporting is enabled for the network profile else false</returns>
        public virtual bool IsGpsReportingEnabledForProfile(Iprovider provider, int recordNumber, LocationServices locationServices, bool checkType)
        {
            var reportingType = GetGpsReportingFormat(provider, recordNumber);

            // The stored format is checked first, so a profile with no reporting never queries
            // location services.
            if (reportingType == locrep_gpsReportingFormat_t.LOCREP_FORMAT_NONE)
            {
                return false;
            }

            if (!locationServices.IsGpsReportingCheckboxChecked(provider))
            {
                return false;
            }

            // When checkType is set, DEPI LIP only counts as enabled on trunked profiles. Other
            // formats pass whatever the modulation.
            if (checkType)
            {
                // DEPI LIP does not currently support analog/conventional so cannot be used in this case
                if (reportingType == (locrep_gpsReportingFormat_t)3 &&
                    !IsProfileTrunked(provider, recordNumber))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Only the Supported value counts as enabled. Any other stored value returns false.
        /// </summary>
        public virtual bool IsRadioUnitMonitorRxEnabled(Iprovider provider, int recordNumber)
        {
            var monitorEnabled = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS]
                ["DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE"];
            return monitorEnabled.get_ValueLong(recordNumber) ==
                   (long) cpcan_apcoUnitMonitor_t.cpcan_apcoUnitMonitor_1_Supported;
        }

        /// <summary>
        /// This copies from the APCO layout, DSDBM_NETWORK_ITEM, into the common
        /// DSDBM_NETWORK_CMN_ACTIVE_NETWORKS layout.
        /// </summary>
        public virtual void BackwardsCompatibilityHandleListRenamesFromApco(Iprovider sourceProvider,
            Iprovider destProvider)
        {
            BackwardsCompatibilityHandleListRenames(sourceProvider, destProvider, 
                dsdbm_items_main.DSDBM_NETWORK_ITEM, dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS);
        }

        /// <summary>
        /// This is the reverse of the method above: it copies from the common list into
        /// DSDBM_NETWORK_ITEM.
        /// </summary>
        public virtual void BackwardsCompatibilityHandleListRenamesToApco(Iprovider sourceProvider,
            Iprovider destProvider)
        {
            BackwardsCompatibilityHandleListRenames(sourceProvider, destProvider, 
                dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS, dsdbm_items_main.DSDBM_NETWORK_ITEM);
        }

        /// <summary>
        /// The order is list items first, then network fields, then channel fields. The network
        /// fields include set pointers, which are copied after the lists they belong to.
        /// </summary>
        private void BackwardsCompatibilityHandleListRenames(Iprovider sourceProvider, Iprovider destProvider,
            dsdbm_items_main sourceItemNumber, dsdbm_items_main destItemNumber)
        {
            // Handle text item renames -- these can just be handled by copying as the same
            // form is compatible with both these versions of the radio.
            // This only supports items that have a single text field
            foreach (var itemNumber in ApcoRenamesItemsToCopy)
            {
                var destItem = destProvider.Items[(int)itemNumber];
                // The destination list is emptied first, so afterwards it holds only what the
                // source copies in, with no leftover records.
                destItem.EmptyItem(true);
                    
                sourceProvider.Items[(int)itemNumber].CopyToItem(destItem, "APCO_");
            }

            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider, 
                sourceItemNumber, destItemNumber, ApcoRenamesFieldsToCopy);

            // Not what you think -- channel items are unaffected by the NETWORK/NETWORK_CMN_ACTIVE_NETWORKS split.
            // The renames still need to be respected though (i.e., DSDBM_CHANNEL_APCO_TALKGROUP_ID)
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider, 
                dsdbm_items_main.DSDBM_CHANNEL_ITEM, dsdbm_items_main.DSDBM_CHANNEL_ITEM,  
                    ApcoRenamesChannelFieldsToCopy, sourceItemNumber == dsdbm_items_main.DSDBM_NETWORK_ITEM);
        }

        /// <summary>
        /// The status update destination fields travel from the common list to the APCO item.
        /// </summary>
        public virtual void BackwardsCompatibilityRenameStatusUpdateToApco(Iprovider sourceProvider, Iprovider destProvider)
        {
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider, dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS, dsdbm_items_main.DSDBM_NETWORK_ITEM, ApcoRenamesStatusFieldsToCopy);
        }

        /// <summary>
        /// The status update destination fields travel from the APCO item back to the common list.
        /// </summary>
        public virtual void BackwardsCompatibilityRenameStatusUpdateFromApco(Iprovider sourceProvider, Iprovider destProvider)
        {
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider, dsdbm_items_main.DSDBM_NETWORK_ITEM, dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS, ApcoRenamesStatusFieldsToCopy);
        }

        public virtual void BackwardsCompatibilityRenameNetworkFieldsToApco(Iprovider sourceProvider, Iprovider destProvider)
        {
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider, dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS, dsdbm_items_main.DSDBM_NETWORK_ITEM, ApcoRenamesNetworkFieldsToCopy);
        }

        public virtual void BackwardsCompatibilityRenameNetworkFieldsFromApco(Iprovider sourceProvider, Iprovider destProvider)
        {
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider, dsdbm_items_main.DSDBM_NETWORK_ITEM, dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS, ApcoRenamesNetworkFieldsToCopy);
        }

        /// <summary>
        /// The GPS reporting format keeps the same name in both layouts. It contains no "APCO_"
        /// text, so stripping the prefix leaves it unchanged.
        /// </summary>
        public virtual void BackwardsCompatibilityCopyReportingFormatToApco(Iprovider sourceProvider,
            Iprovider destProvider)
        {
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider,
                dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS, dsdbm_items_main.DSDBM_NETWORK_ITEM,
                new[] { "DSDBM_NETWORK_GPS_REPORTING_FORMAT" });
        }

        public virtual void BackwardsCompatibilityCopyReportingFormatFromApco(Iprovider sourceProvider,
            Iprovider destProvider)
        {
            BackwardsCompatibilityHandleFieldRenames(sourceProvider, destProvider,
                dsdbm_items_main.DSDBM_NETWORK_ITEM, dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS,
                new[] { "DSDBM_NETWORK_GPS_REPORTING_FORMAT" });
        }

        /// <summary>
        /// Copies each listed field record by record from the source item to the destination item.
        /// The same record number is used on both sides, so the destination must already hold every
        /// record number the source has. Names are given in their APCO form, and the copy direction
        /// decides which side loses the prefix. For example, with the source not being
        /// DSDBM_NETWORK_ITEM, "DSDBM_NETWORK_APCO_CALL_ALERT_RX_ENABLE" is read from the source as
        /// "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE" and written to the destination unchanged. Values
        /// travel as longs, so only fields readable through get_ValueLong can be listed.
        /// </summary>
        internal virtual void BackwardsCompatibilityHandleFieldRenames(Iprovider sourceProvider, Iprovider destProvider, 
            dsdbm_items_main sourceItemNumber, dsdbm_items_main destItemNumber, IEnumerable<string> apcoFieldsToCopy, bool overrideFromApco = false)
        {
            var networks = sourceProvider.Items[(int)sourceItemNumber];
            var networksApco = destProvider.Items[(int)destItemNumber];

            // The field names are given with the APCO prefix. The side of the copy that doesn't use the
            // APCO names has the prefix stripped out, so the direction of the copy decides which side that is.
            Func<string, string> hideNetworkApcoPrefix = f => f;
            Func<string, string> hideNetworkApcoPrefixOnApcoReverse = f => f;
            
            // Reading from DSDBM_NETWORK_ITEM means the source carries the APCO names, so the
            // prefix is stripped on the destination side. overrideFromApco forces the same choice
            // when both item numbers are equal, since the item number alone cannot show the
            // direction then.
            if (sourceItemNumber == dsdbm_items_main.DSDBM_NETWORK_ITEM || overrideFromApco)
            {
                hideNetworkApcoPrefixOnApcoReverse = f => f.Replace("APCO_", string.Empty);
            }
            else
            {
                hideNetworkApcoPrefix = f => f.Replace("APCO_", string.Empty);
            }

            foreach (var network in networks.RecordNumbers)
            {
                foreach (var fieldName in apcoFieldsToCopy)
                {
                    networksApco[hideNetworkApcoPrefixOnApcoReverse(fieldName)]
                        .set_ValueLong(network, networks[hideNetworkApcoPrefix(fieldName)].get_ValueLong(network));
                }
            }
        }

        public virtual void BackwardsCompatibilityUpgradeSquelchDetectType(Iprovider destProvider)
        {
            var networksApco = destProvider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS];

            foreach (var network in networksApco.RecordNumbers)
            {
                var modulationType = GetModulationType(destProvider, network);

                // Only trunked profiles are moved to IDAS SDM squelch detection. Every other
                // profile keeps its stored type.
                if (modulationType == cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)
                {
                    networksApco["RxBusyDetectType"]
                        .set_ValueLong(network, (int)cpcmbd_busyDetectType_t.CPCMBD_RSSI_BUSY_DETECT);
                }
            }
        }

        /// <summary>
        /// Each item listed here must have a single text field, because the whole item is copied as
        /// it is.
        /// </summary>
        private static dsdbm_items_main[] ApcoRenamesItemsToCopy =
        {
            dsdbm_items_main.DSDBM_NETWORK_SUPPORTED_CALLID_SETS_PRIVATE_ITEM,
            dsdbm_items_main.DSDBM_NETWORK_SUPPORTED_TALKGROUP_SETS_PRIVATE_ITEM,
            dsdbm_items_main.DSDBM_NETWORK_STATUSID_LIST_PRIVATE_ITEM,
            dsdbm_items_main.DSDBM_NETWORK_STRAPPED_UNIT_IDS_PRIVATE_ITEM,
            dsdbm_items_main.DSDBM_NETWORK_CALLID_LIST_PRIVATE_ITEM,
            dsdbm_items_main.DSDBM_NETWORK_TALKGROUP_LIST_PRIVATE_ITEM
        };

        /// <summary>
        /// These names carry the APCO prefix. The prefix is stripped for whichever side of the copy
        /// does not use it.
        /// </summary>
        private static string[] ApcoRenamesFieldsToCopy =
        {
            "DSDBM_NETWORK_APCO_TALKGROUP_SET_ID",
            "DSDBM_NETWORK_APCO_TALKGROUP_SET_POINTER",
            "DSDBM_NETWORK_APCO_TALKGROUP_SELECTABLE",
            "DSDBM_NETWORK_APCO_CALLID_SET_ID",
            "DSDBM_NETWORK_APCO_CALLID_SET_POINTER",
            "DSDBM_NETWORK_APCO_STATUSID_SET_ID",
            "DSDBM_NETWORK_APCO_STATUSID_SET_POINTER",
            "DSDBM_NETWORK_APCO_STATUS_UPDATE_TX_ENABLE",
            "DSDBM_NETWORK_APCO_STATUS_UPDATE_RX_ENABLE",
            "DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_TX_ENABLE"
        };

        /// <summary>
        /// These names are used against DSDBM_CHANNEL_ITEM on both sides of the copy.
        /// </summary>
        private static string[] ApcoRenamesChannelFieldsToCopy =
        {
            "DSDBM_CHANNEL_APCO_TALKGROUP_ID",
            "DSDBM_CHANNEL_APCO_TALKGROUP_POINTER"
        };

        private static string[] ApcoRenamesStatusFieldsToCopy =
        {
            "DSDBM_NETWORK_APCO_STATUS_UPDATE_TX_DESTINATION",
            "DSDBM_NETWORK_APCO_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        };

        private static string[] ApcoRenamesNetworkFieldsToCopy =
        {
            "DSDBM_NETWORK_APCO_CALL_ALERT_RX_ENABLE",
            "DSDBM_NETWORK_APCO_CALL_ALERT_TX_ENABLE",
            "DSDBM_NETWORK_APCO_RADIO_CHECK_RX_ENABLE",
            "DSDBM_NETWORK_APCO_RADIO_CHECK_TX_ENABLE",
            "DSDBM_NETWORK_APCO_RADIO_UNIT_MONITOR_RX_ENABLE",
            "DSDBM_NETWORK_APCO_RADIO_UNIT_MONITOR_TX_TIME",
            "DSDBM_NETWORK_APCO_RADIO_UNIT_MONITOR_TX_ENABLE",
            "DSDBM_NETWORK_APCO_INHIBIT_RX_ENABLE",
            "DSDBM_NETWORK_APCO_UNINHIBIT_RX_ENABLE",
            "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_TX_ENABLE"
        };
    }
}
