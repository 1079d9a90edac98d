/*
 * Checks and adjusts DMR conventional network data when a database moves between versions, and
 * when users change network types, DMR system profiles and reporting formats. Most methods reach
 * their tables by casting the provider to IPartitionReader and picking items by number. Networks
 * are in item 21, and the records in items 53 and 75 are addressed with the same record number as
 * the network they belong to. The Validate methods show a message box and return false to block a
 * change. The matching On... methods then rewrite the fields that depend on it.
 * OnPostAddProcessing, OnPostDeleteProcessing and OnFormValidation keep each record in item 85
 * paired with one in item 184.
 */
#region Imports
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;
using Types;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.FleetData.Reader;
using XpaCore.CommonTier.ForeignKeyRelationships;
#endregion

namespace XpaCore.CommonTier.DmrConventional
{
    public class DmrConventionalProfiles : ChannelProfile
    {
        public virtual bool BackwardsCompatibilityEnsureNoDmrProfiles(Iprovider sourceProvider, ITransMessage messenger)
        {
            // Returns false after warning when at least one network is DMR, and the message names
            // the DMR signalling type as an unsupported value. True means no network stands in the
            // way.
            if (IsAnyNetworkTypeDmrConventional(sourceProvider))
            {
                string value = messenger.GetFieldLabel("SignallingType");
                // Reads the text that the SignallingType field gives for the DMR network type.
                // This fills the first placeholder of the message, and the field label fills the
                // second.
                string displayName = ((IPartitionReader)sourceProvider).Items[21].Fields["SignallingType"].GetEnumString((int)cpcvnw_networkType_t.CPCVNW_DMR_NETWORK);

                messenger.MsgBox(Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion_PleaseReviewEachConventionalNetwork,
                                MsgBoxStyle.Exclamation, displayName, value);

                return false;
            }
            else
            {
                return true;
            }
        }

        public virtual void BackwardsCompatibilitySetSignallingIdsToZero(Iprovider provider)
        {
            IdbItem networks = ((IPartitionReader)provider).Items[21];
            // Only DMR networks are changed; every other network keeps its SignallingPointer.
            foreach (int record in networks.RecordNumbers)
            {
                if (IsNetworkTypeDmrConventional(provider, record))
                {
                    networks.Fields["SignallingPointer"].set_ValueLong(record, 0);
                }
            }
        }

        public virtual void BackwardsCompatibilityCreateDmrProfile(Iprovider provider)
        {
            // Clearing runs before the profile record is added, so DMR networks do not keep
            // pointers carried over from the source database.
            BackwardsCompatibilitySetSignallingIdsToZero(provider);

            // For versions less than 1.12 databases, the DMR solution will not be present
            // So we need to create a single profile just to support the database fragment
            // And note we don't happen to have any networks that reference it
            if (IsAnyNetworkTypeDmrConventional(provider))
            {
                ((IPartitionReader)provider).Items[85].AddRecord(); // Adds the DMR record
            }
        }

        public virtual void BackwardsCompatibilityCreateDefaultTalkgroup(Iprovider provider)
        {
            IdbItem networks = ((IPartitionReader)provider).Items[21];
            // The query is lazy, so IsNetworkTypeDmrConventional runs again each time it is
            // enumerated: here by Any, by the loop, and by every Contains call further down.
            var dmrNetworkRecords = networks.RecordNumbers.Where(r => IsNetworkTypeDmrConventional(provider, r));
            // With no DMR networks, nothing is created, so no talkgroup set or talkgroup is added
            // that nothing would point to.
            if (!dmrNetworkRecords.Any()) return;

            IdbItem talkGroupSets = ((IPartitionReader)provider).Items[201];
            int talkGroupSetRecord = talkGroupSets.AddRecord();
            // The ID is read back from the record that AddRecord has just made, and that value is
            // what the networks point to.
            int talkGroupSetID = talkGroupSets.Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(talkGroupSetRecord);

            IdbItem talkGroups = ((IPartitionReader)provider).Items[202];
            int talkGroupRecord = talkGroups.AddRecord();
            // The talkgroup ID is read back the same way, and that value is what the DMR channels
            // point to.
            int talkGroupID = talkGroups.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(talkGroupRecord);

            // Every DMR network is pointed at the one new talkgroup set.
            foreach (int record in dmrNetworkRecords)
            {
                networks.Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].set_ValueLong(record, talkGroupSetID);
            }

            IdbItem channels = ((IPartitionReader)provider).Items[5];
            {
                // ChannelNetworkId plus one is matched against network record numbers, so a
                // channel with network ID 2 belongs to network record 3. Only channels on DMR
                // networks get the new talkgroup.
                var dmrChannelRecords =
                    from record in channels.RecordNumbers
                    where dmrNetworkRecords.Contains(channels.Fields["ChannelNetworkId"].get_ValueLong(record) + 1)
                    select record;

                foreach (int record in dmrChannelRecords)
                {
                    channels.Fields["DSDBM_CHANNEL_TALKGROUP_ID"].set_ValueLong(record, talkGroupID);
                }
            }
        }

        public virtual void Database112to113ForwardsCompatibility(Iprovider destination)
        {
            IdbItem networks = ((IPartitionReader)destination).Items[21];
            IdbItem hardwareOptions = ((IPartitionReader)destination).Items[75];
            var dmrNetworkRecords = networks.RecordNumbers.Where(record => IsNetworkTypeDmrConventional(destination, record));
            // For each DMR network, turns off selcall auto acknowledge, the receive sequence
            // monitor and the hookswitch monitor. It also turns off SIBTRawEnabled in item 75 at
            // the same record number.
            foreach (int record in dmrNetworkRecords)
            {
                networks.Fields["SelcallIndAutoAckOne"].set_ValueLong(record, (int)selcall_autoAcknowledgement_t.PC_CFG_SELECALL_IND_AUTO_ACK_OFF);
                networks.Fields["RxSeqOneMonitorOn"].set_ValueLong(record, (int)selcall_monitor_t.SELECALL_MONITOR_OFF);
                networks.Fields["HookswitchMonitor"].set_ValueLong(record, (int)pcapps_sidetone_t.PC_APPS_SIDETONE_OFF);
                hardwareOptions.Fields["SIBTRawEnabled"].set_ValueLong(record, (int)pcapps_raw_sibtone_t.PC_APPS_SIBTONE_OFF);
            }
        }

        public virtual void OnPostAddProcessing(Iprovider provider, ITransMessage messenger)
        {
            IdbField dmrTier2Id = ((IPartitionReader)provider).Items[85].Fields["DSDBM_NETWORK_DMR_T2_SYSTEM_ID"];

            // find a spare system id
            int newRecord = dmrTier2Id.RecordCount; // the theory here is that the new record is always inserted at the end of the list
            // Enumerable.Range takes a start and a count, not an end. With Min 1 and Max 10 the
            // candidates are 1 to 10, and with Min 5 and Max 10 they are 5 to 10.
            var allPossible = Enumerable.Range((int)dmrTier2Id.Min, (int)dmrTier2Id.Max - (int)dmrTier2Id.Min + 1);
            // The new record is left out so that its current value does not count as in use. With
            // Min 1, Max 10 and existing IDs 1, 2 and 4, the spare IDs are 3 and 5 to 10, and
            // First gives 3.
            var actual = dmrTier2Id.RecordNumbers.Where(record => record != newRecord).Select(record => dmrTier2Id.get_ValueLong(record));
            var availables = allPossible.Except(actual);
            // If every ID from Min to Max is already taken, First throws
            // InvalidOperationException. availables is evaluated again below and gives the same
            // first value, because the new record is still left out.
            dmrTier2Id.set_ValueLong(newRecord, availables.First());

            // add DMR tier2 with spare system id to encryption view
            int encCfgRecordId = ((IPartitionReader)provider).Items[184].AddRecord();
            ((IPartitionReader)provider).Items[184].Fields["DSDBM_DMR_T2_CRYPTO_NETWORK_ID"].set_ValueLong(encCfgRecordId, availables.First());

            // if it's the first DMR profile, add a single talkgroup record
            if (((IPartitionReader)provider).Items[201].RecordCount == 0)
            {
                // The set is added through the messenger. Record 1 of item 1107 then gets 1 in
                // DSDBM_CURRENT_TALKGROUP_SET_RECORD, pointing at the first record of the item
                // that was empty until now.
                messenger.AddRecord("DSDBM_TALKGROUP_SET_ID", "TalkgroupSets");
                ((IPartitionReader)provider).Items[1107].Fields["DSDBM_CURRENT_TALKGROUP_SET_RECORD"].set_ValueLong(1, 1);
            }
        }

        /// <summary>
        /// recordNumber is the deleted record of item 85 and is used unchanged on item 184, so this
        /// depends on both items holding matching records at the same position.
        /// </summary>
        public virtual void OnPostDeleteProcessing(Iprovider provider, int recordNumber)
        {
            // Cascade deletes are not supported
            // Therefore delete the encryption record associated with this profile
            ((IPartitionReader)provider).Items[184].DeleteRecord(recordNumber);
        }

        /// <summary>
        /// Sorting item 85 by system ID and item 184 by network ID puts each pair at the same
        /// record number, because OnPostAddProcessing gives both records of a pair the same ID.
        /// </summary>
        public virtual void OnFormValidation(Iprovider provider)
        {
            ((IPartitionReader)provider).Items[85].SortValuesByField("DSDBM_NETWORK_DMR_T2_SYSTEM_ID");
            ((IPartitionReader)provider).Items[184].SortValuesByField("DSDBM_DMR_T2_CRYPTO_NETWORK_ID");
        }

        public virtual bool ValidateNetworkType(Iprovider provider, ITransMessage messenger, cpcvnw_networkType_t value, int recordNumber)
        {
            // Switching to DMR needs at least one record in item 85 and one in item 201.
            // OnNetworkTypeValidated takes the talkgroup set in record 1 of item 201 as the
            // default.
            if (value == cpcvnw_networkType_t.CPCVNW_DMR_NETWORK)
            {
                if (((IPartitionReader)provider).Items[85].RecordCount == 0)
                {
                    messenger.MsgBox(Resources.NoDmrSystemsExistYouCanCreateThemFromThe_Form,
                                    MsgBoxStyle.Exclamation, Resources.FormName_usrctlDmrTier2);
                    return false;
                }

                if (((IPartitionReader)provider).Items[201].RecordCount == 0)
                {
                    messenger.MsgBox(Resources.NoTalkgroupListsExistYouCanCreateThemFromThe_Form,
                                    MsgBoxStyle.Exclamation, Resources.FormName_usrctlTalkGroups);
                    return false;
                }
            }
            else
            {
                // The Yes/No dialog appears only when the stored type is DMR, and any answer other
                // than Yes blocks the change. A change between two non-DMR types passes without a
                // prompt.
                var oldValue = GetSignallingType(provider, recordNumber);
                if (oldValue == cpcvnw_networkType_t.CPCVNW_DMR_NETWORK
                    && messenger.MsgBox(Resources.ChangingThe_WillResetDmrSettingsToTheirDefaultsDoYouWishToContinue,
                                    MsgBoxStyle.YesNo | MsgBoxStyle.Information, messenger.GetFieldLabel("SignallingType")) != MsgBoxResult.Yes)
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Runs after the new type is stored. The old value decides the GPS format fallback, while
        /// the DMR check below reads the current type from the provider. The channels object is
        /// updated last, after the validator has been told about the set ID fields.
        /// </summary>
        public virtual void OnNetworkTypeValidated(Itier tier, cpcvnw_networkType_t oldValue, int recordNumber, DmrConventionalChannels channels)
        {
            IdbItem networks = ((IPartitionReader)tier.CurrentProvider).Items[21];
            IdbItem audibles = ((IPartitionReader)tier.CurrentProvider).Items[53];
            IdbItem hardware = ((IPartitionReader)tier.CurrentProvider).Items[75];

            if (oldValue == cpcvnw_networkType_t.CPCVNW_DMR_NETWORK)
            {
                // The Garteno DMR SDM reporting format is only valid on DMR networks, so it falls
                // back to standard when the network stops being DMR.
                if (networks.Fields["DSDBM_NETWORK_GPS_REPORTING_FORMAT"].get_ValueLong(recordNumber) == (int)(locrep_gpsReportingFormat_t)4)
                {
                    networks.Fields["DSDBM_NETWORK_GPS_REPORTING_FORMAT"].set_ValueLong(recordNumber, (int)(locrep_gpsReportingFormat_t)3);
                }
            }
            if (!IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber))
            {
                // A network that is not DMR after the change gets the field defaults back for the
                // busy detect type and for the DMR call ID, talkgroup and status ID sets.
                networks.Fields["RxBusyDetectType"].ResetToDefault(recordNumber); // Default min

                // DMR Network Profiles
                networks.Fields["DSDBM_NETWORK_CALLID_SET_ID"].ResetToDefault(recordNumber);
                networks.Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].ResetToDefault(recordNumber);
                networks.Fields["DSDBM_NETWORK_STATUSID_SET_ID"].ResetToDefault(recordNumber);
                networks.Fields["DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"].ResetToDefault(recordNumber);
            }
            else
            {
                networks.Fields["RxBusyDetectType"].set_ValueLong(recordNumber, (int)rcvCfg_busyDetectType_t.PC_CFG_HYBRID_BUSY_DETECT); // default after validate = 2, Hybrid

                //For defaulting: Talkgroup set to the first that's available
                IdbField talkGroupSetIdField = ((IPartitionReader)tier.CurrentProvider).Items[201].Fields["DSDBM_TALKGROUP_SET_ID"];
                // Record 1 of item 201 is read here. ValidateNetworkType refuses DMR while that
                // item is empty, so the record exists on the usual path into this branch.
                networks.Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].set_ValueLong(recordNumber, talkGroupSetIdField.get_ValueLong(1));

                // Alert Profile Options - see Issue 270195
                networks.Fields["Sequence1AlertType"].set_ValueLong(recordNumber, (int)allerts_toneSetting_t.PC_CFG_INTERNAL_MIC_TONE);
                networks.Fields["Sequence2AlertType"].set_ValueLong(recordNumber, (int)allerts_toneSetting_t.PC_CFG_INTERNAL_MIC_TONE);
                networks.Fields["GroupCallAlertType"].set_ValueLong(recordNumber, (int)allerts_toneSetting_t.PC_CFG_INTERNAL_MIC_TONE);
                networks.Fields["AllCallAlertType"].set_ValueLong(recordNumber, (int)allerts_toneSetting_t.PC_CFG_INTERNAL_MIC_TONE);
                networks.Fields["PriorityCallAlertType"].set_ValueLong(recordNumber, (int)allerts_toneSetting_t.PC_CFG_INTERNAL_MIC_TONE);
                networks.Fields["EmergencyCallAlertType"].set_ValueLong(recordNumber, (int)allerts_toneSetting_t.PC_CFG_INTERNAL_MIC_TONE);
                networks.Fields["SelcallIndAutoAckOne"].set_ValueLong(recordNumber, (int)selcall_autoAcknowledgement_t.PC_CFG_SELECALL_IND_AUTO_ACK_OFF);
                networks.Fields["RxSeqOneMonitorOn"].set_ValueLong(recordNumber, (int)selcall_monitor_t.SELECALL_MONITOR_OFF);
                networks.Fields["SelcallIndAutoAckTwo"].set_ValueLong(recordNumber, (int)selcall_autoAcknowledgement_t.PC_CFG_SELECALL_IND_AUTO_ACK_OFF);
                networks.Fields["RxSeqTwoMonitorOn"].set_ValueLong(recordNumber, (int)selcall_monitor_t.SELECALL_MONITOR_OFF);
                networks.Fields["PriorityAutoAck"].set_ValueLong(recordNumber, (int)selcall_autoAcknowledgement_t.PC_CFG_SELECALL_IND_AUTO_ACK_OFF);

                networks.Fields["HookswitchMonitor"].set_ValueLong(recordNumber, (int)pcapps_sidetone_t.PC_APPS_SIDETONE_OFF);
                networks.Fields["DSDBM_NETWORK_AUDIBLE_SIDETONES"].set_ValueLong(recordNumber, (int)pcapps_audibleBeep_t.PC_APPS_AUDIBLE_BEEP_OFF);
                audibles.Fields["CyclingAlertTone"].set_ValueLong(recordNumber, (int)alertToneSetting_t.PC_CFG_INTERNAL_MIC_TONE);

                // Hardware
                hardware.Fields["SIBTEnabled"].set_ValueLong(recordNumber, (int)pcapps_sibtone_t.PC_APPS_SIBTONE_OFF);
            }

            // Both fields are reported to the validator in either branch, after their values have
            // been settled above.
            tier.Validator.FieldValidated("DSDBM_NETWORK_TALKGROUP_SET_ID", 0, recordNumber);
            tier.Validator.FieldValidated("DSDBM_NETWORK_STATUSID_SET_ID", 0, recordNumber);

            channels.OnNetworkTypeValidated(tier.CurrentProvider, oldValue, recordNumber, this);
        }

        public virtual bool ValidateDeleteDmrProfile(Iprovider provider, ITransMessage messenger, int recordNumberBeingDeleted)
        {
            IdbItem networks = ((IPartitionReader)provider).Items[21];
            IdbItem dmrProfile = ((IPartitionReader)provider).Items[85];

            // Networks refer to a DMR system by this system ID, held in NetworkSignallingID, not
            // by record number. A non-DMR network holding the same number does not block the
            // delete.
            int profileId = dmrProfile.Fields["DSDBM_NETWORK_DMR_T2_SYSTEM_ID"].get_ValueLong(recordNumberBeingDeleted);

            foreach (int record in networks.RecordNumbers)
            {
                if (IsNetworkTypeDmrConventional(provider, record) && networks.Fields["NetworkSignallingID"].get_ValueLong(record) == profileId)
                {
                    messenger.MsgBox(Resources.ThisDmrSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// The Garteno DMR SDM reporting format can only be chosen on a DMR conventional network.
        /// </summary>
        public virtual bool ValidateReportingFormat(Itier tier, locrep_gpsReportingFormat_t reportingFormat, int recordNumber)
        {
            // Value 4 is refused on a network whose current type is not DMR; every other format
            // passes.
            if (reportingFormat == (locrep_gpsReportingFormat_t)4 && !IsNetworkTypeDmrConventional(tier.CurrentProvider, recordNumber))
            {
                tier.Messenger.MsgBox(Resources.DmrConventionalNetworkTypeNotSelected, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Blocks a downgrade when any profile uses the Garteno DMR SDM format, since the target
        /// version does not support that value.
        /// </summary>
        public virtual bool ValidateDmrProfileForBackwardCompatibility(Itier tier, Iprovider sourceProvider)
        {
            if (AnyProfileSetToGartenoDmrFormat(sourceProvider))
            {

                // The enum text for value 4 and the field's label fill the two placeholders of the
                // message.
                string displayName = ((IPartitionReader)sourceProvider).get_Field("DSDBM_NETWORK_GPS_REPORTING_FORMAT").GetEnumString((int)(locrep_gpsReportingFormat_t)4);
                string fieldLabel = tier.Messenger.GetFieldLabel("DSDBM_NETWORK_GPS_REPORTING_FORMAT");
                tier.Messenger.MsgBox(Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion_Multiple, MsgBoxStyle.Exclamation, displayName, fieldLabel);
                return false;
            }

            return true;
        }

        public virtual void SetGartenoSdmFormatForNetworkProfilesOnBackwardsCompatibility(Iprovider sourceProvider, Iprovider destProvider, LocationServices locServices)
        {
            // Every destination network is set, whatever its type. If the checkbox is cleared in
            // the source, the destination formats are left as they are.
            if (locServices.IsGpsReportingCheckboxChecked(sourceProvider))
            {
                // Networks in the destination move to Garteno SDM only when GPS reporting is enabled
                // in the source.
                destProvider.Torso().DSDBM_NETWORKS.ForEach(r => r.DSDBM_NETWORK_GPS_REPORTING_FORMAT = locrep_gpsReportingFormat_t.LOCREP_FORMAT_GARTENO_SDM);
            }
        }
    }
}
