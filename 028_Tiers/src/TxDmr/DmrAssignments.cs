/*
 * Manages DMR assignment records by pairing a raw matrix item with a virtual matrix item through
 * ItemPair, reading and writing their fields by record number. Queries filter record numbers with
 * LINQ to find cross-network transparent connections, clashing names and conventional channel use.
 * Validators show an exclamation message box through the tier's messenger and return false when a
 * check fails. Network ids, prefixes, workgroups and fleet checks come from the helpers on
 * TierSupport.gobjLocalTier, so the current network and provider state they hold decide most
 * results.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Garteno.Utilities;
using Types;

namespace Tiers.TxDmr
{
    class DmrAssignments : ItemPair
    {
        #region public fields

        /// <summary>
        /// Field holding an assignment's name in the virtual item; AssignmentNames reads it for
        /// every virtual record.
        /// </summary>
        public string AssignmentNameField { get { return "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"; } }

        #endregion

        #region implementation of ItemPair

        /// <summary>
        /// The network id field links assignments to a trunked network; the raw and virtual item
        /// numbers tell the ItemPair base which two tables form the pair.
        /// </summary>
        public override string IdField { get { return "DSDBM_MATRIX_NETWORK_ID"; } }
        public override dsdbm_items_main RawItemNumber { get { return dsdbm_items_main.uimpdm_matrix; } }
        public override dsdbm_items_main VirtualItemNumber { get { return dsdbm_items_main.uimpdm_virtual_matrix; } }

        #endregion

        #region public methods

        public void PostAddProcessing(Iprovider provider)
        {
            var virtualMatrix = provider.get_Items((int)dsdbm_items_main.uimpdm_virtual_matrix);
            // Writes to the record whose number equals the current record count, taken as the
            // just-added virtual record, so this must run straight after the add and before any
            // other record is added.
            virtualMatrix.Fields["DSDBM_MATRIX_NETWORK_ID"].set_ValueLong(virtualMatrix.RecordCount,
                TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider));
        }

        public bool CrossNetworkAssignmentsExist(Itier tier, int networkRecordNumber)
        {
            // The record number indexes the trunked network table, and the IDTRACKER value read
            // from it is the id that cross-mapping fields in matrix records hold.
            int networkId = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_trunked_network_ID).Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkRecordNumber);
            var assignments = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_matrix);
            // True when at least one raw matrix record is a transparent cross connection mapped to
            // that network id; other element types pointing at the network are ignored.
            return !assignments.RecordNumbers.Where(recordNumber =>
                assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber) == networkId)
                .Where(recordNumber =>
                    assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.uimpdm_TransparentCrossConnection)
                .IsEmpty();
        }

        public IEnumerable<int> GetCrossNetworkAssignmentsForWorkgroup(Iprovider provider, int networkId, string workgroupName)
        {
            // An empty zone name switches off the zone filter, so every zone matches.
            return GetCrossNetworkAssignmentsForWorkgroupOrZone(provider, networkId, workgroupName, string.Empty);
        }

        public IEnumerable<int> GetCrossNetworkAssignmentsForZone(Iprovider provider, int networkId, string zoneName)
        {
            // An empty workgroup name switches off the workgroup filter, so every workgroup
            // matches.
            return GetCrossNetworkAssignmentsForWorkgroupOrZone(provider, networkId, string.Empty, zoneName);
        }

        IEnumerable<int> GetCrossNetworkAssignmentsForWorkgroupOrZone(Iprovider provider, int networkId, string workgroupName, string zoneName)
        {
            var assignments = provider.get_Items((int)dsdbm_items_main.uimpdm_matrix);
            // The filters apply in turn, and a null or empty name lets every record through its
            // filter. For example, a workgroup of "WG1" with an empty zone gives all transparent
            // cross connections to the network whose workgroup is "WG1", in any zone. The sequence
            // is lazy, so it reflects the provider's records when it is enumerated, not when this
            // is called.
            return assignments.RecordNumbers.Where(recordNumber =>
                assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber) == networkId)
                .Where(recordNumber =>
                    assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.uimpdm_TransparentCrossConnection)
                .Where(recordNumber =>
                    string.IsNullOrEmpty(workgroupName) || assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].get_ValueString(recordNumber) == workgroupName)
                .Where(recordNumber =>
                    string.IsNullOrEmpty(zoneName) || assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(recordNumber) == zoneName);
        }

        public bool IsAssignmentNameInUse(Iprovider provider, string workgroupOrAssignmentName)
        {
            // Uses exact string equality against every virtual assignment name, with no zone
            // check, unlike IsAssignmentNameValid.
            return AssignmentNames(provider).Contains(workgroupOrAssignmentName);
        }

        IEnumerable<string> AssignmentNames(Iprovider provider)
        {
            var item = provider.get_Items((int)VirtualItemNumber);
            // Yields one name per virtual record, keeping duplicates and empty names.
            return item.RecordNumbers.Select(recordNumber => item.Fields[AssignmentNameField].get_ValueString(recordNumber));
        }

        public bool IsAssignmentNameValid(Itier tier, string name, int assignmentRecordNumber)
        {
            // An empty name counts as unset and is accepted without any check.
            if (string.IsNullOrEmpty(name))
            {
                return true;
            }

            string s;

            if (name == Resources.FromSelector)
            {
                s = string.Format(Resources.Tk0_CannotBeUsedAsItIsReservedByTheSystem, name);
                tier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            var field = tier.CurrentProvider.get_Items((int)TierSupport.gobjLocalTier.DmrWorkgroups.VirtualItemNumber).Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];
            // Any workgroup record carrying the name rejects it, whatever its zone, so a name
            // cannot serve as both a workgroup and an assignment.
            if (field.CountMatchesString(name) != 0)
            {
                s = string.Format(Resources.Tk0_IsInUseAsAnAssignmentOrWorkgroupName, name);
                tier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            var assignmentItem = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_virtual_matrix);

            var zoneName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(assignmentRecordNumber);

            // The record being edited is left out so that re-validating its unchanged name does
            // not clash with itself. Only records in the same zone count: "A" in zones Z1 and Z2
            // is allowed, but a second "A" in Z1 is refused.
            var matchingRecords = assignmentItem.RecordNumbers
                .Where(recordNumber => recordNumber != assignmentRecordNumber)
                .Where(recordNumber => assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber) == zoneName)
                .Where(recordNumber => assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber) == name);

            if (matchingRecords.Any())
            {
                s = string.Format(Resources.Tk0_IsInUseAsAnAssignmentNameInThisZone, name);
                tier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            return true;
        }

        public bool OnChangeReplaceWorkgroupName(Itier tier, dsdbm_enable_t value, int recordNumber)
        {
            // Prevent change if name not set!
            var hItem = tier.CurrentProvider.get_Items((int)VirtualItemNumber);
            var name = hItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber);
            var workgroup = hItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
            // Only enabling needs a name; disabling goes ahead even when the name is empty.
            if (value == dsdbm_enable_t.dsdbm_Enabled && string.IsNullOrEmpty(name))
            {
                tier.Messenger.MsgBox(Resources.PleaseSpecifyAssignmentName, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }
            
            var zone = hItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);
            // Passes the record's zone, workgroup and assignment name so the workgroup helper can
            // apply or undo the replacement for this enable value.
            TierSupport.gobjLocalTier.DmrWorkgroups.UpdateWorkgroupNamesForChangeReplaceName(tier.CurrentProvider, value, zone, workgroup, name);

            return true;
        }

        public void UpdateMpt1343NumberDependencies(Itier tier, int groupNumber, int recordNumber)
        {
            // Adds a talkgroup/individual pair for the prefix and ident derived from the MPT1343
            // group number, using the current network.
            var networkRecordNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkRecordNumber(tier.CurrentProvider);

            var assignments = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_virtual_matrix);
            // The element type is passed on because the ident is derived per assignment type.
            var type = (uimpdm_matrixElementType_t)assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
            var ident = TierSupport.gobjLocalTier.Matrix.GetMpt1327Ident(tier.CurrentProvider, groupNumber, networkRecordNumber, type);
            var prefix = TierSupport.gobjLocalTier.TrunkedNetworks.GetMPT1327PrefixForMPT1343Network(tier.CurrentProvider, networkRecordNumber);

            var item = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_talkgroup_individual_pairs);
            
            // if there is a match on both Prefix & Ident fields, don't add a record
            var prefixField = item.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"];
            var identField = item.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"];
            var existsRecords = item.RecordNumbers
                .Where(record => prefixField.get_ValueLong(record) == prefix)
                .Where(record => identField.get_ValueLong(record) == ident);

            // An existing row with the same prefix and ident stops the add, so repeated calls
            // never duplicate a pair.
            if (existsRecords.Any())
            {
                return;
            }

            // The new row gets only the prefix and ident; its other fields are left as AddRecord
            // leaves them.
            var recordAdded = item.AddRecord();
            prefixField.set_ValueLong(recordAdded,  prefix);
            identField.set_ValueLong(recordAdded, ident);
        }

        public bool Validate1343Number(Itier tier, int value, int recordNumber)
        {
            // Prefix and ident come from the record itself through the provider's field lookup
            // and, with the dialing scheme, go to the fleet identity check first.
            var prefix = tier.CurrentProvider.get_Field("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX").get_ValueLong(recordNumber);
            var ident = tier.CurrentProvider.get_Field("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT").get_ValueLong(recordNumber);
            var dialingScheme = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider);

            //Validate the new number
            var validationResult = TierSupport.gobjLocalTier.FleetIdentity.Validate1343Number(dialingScheme, prefix, ident, value);
            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            // Determine the assignment type
            var type = (uimpdm_matrixElementType_t)tier.CurrentProvider.get_Items((int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber).Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
            // After the fleet check passes, direct calls are range-checked against the fleet's
            // high individual number and transmit groups against its high group number. Any other
            // assignment type rejects the number.
            switch (type)
            {
                case uimpdm_matrixElementType_t.uimpdm_DigitalDirectCall:
                    return TierSupport.gobjLocalTier.TrunkedNetworks.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", true);
                case uimpdm_matrixElementType_t.uimpdm_TransmitGroup:
                    return TierSupport.gobjLocalTier.TrunkedNetworks.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", true);
                default:
                    return false;
            }
        }

        public bool ValidationPrefix(Itier tier, int prefix, int recordNumber)
        {
            var mptNum = tier.CurrentProvider.get_Field("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER").get_ValueLong(recordNumber);
            // Passes 0 for the ident so that only the new prefix is checked against the record's
            // stored MPT1343 number.
            return TierSupport.gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, mptNum, prefix, 0);
        }

        public bool ValidationIdent(Itier tier, int ident, int recordNumber)
        {
            var mptNum = tier.CurrentProvider.get_Field("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER").get_ValueLong(recordNumber);
            // Passes 0 for the prefix so that only the new ident is checked against the record's
            // stored MPT1343 number.
            return TierSupport.gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, mptNum, 0, ident);
        }

        public virtual uimpdm_matrixElementType_t GetAssignmentType(Iprovider provider, int recordNr)
        {
            // Casts the stored long element type of the virtual record to the enum without a range
            // check.
            var typeStr = (uimpdm_matrixElementType_t)provider.get_Items((int)dsdbm_items_main.uimpdm_virtual_matrix).Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNr);
            return typeStr;
        }       
        #endregion

        #region private methods

        IEnumerable<int> GetConventionalAssignmentsByZoneChannel(Iprovider provider, int zoneId, int channelNumber)
        {
            // Returns raw matrix conventional channel mappings whose stored channel and zone id
            // both match; the result is lazy.
            var assignments = provider.get_Items((int)dsdbm_items_main.uimpdm_matrix);
            return assignments.RecordNumbers
                .Where(record => assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record) == (int)uimpdm_matrixElementType_t.uimpdm_ConventionalChannelMapping)
                .Where(record => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].get_ValueLong(record) == channelNumber)
                .Where(record => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].get_ValueLong(record) == zoneId);
        }

        public bool ValidateChangeChannelToHidden(Itier tier, int channelRecord)
        {
            var channels = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_channels);
            var assignments = tier.CurrentProvider.get_Items((int)dsdbm_items_main.uimpdm_matrix);

            // Zone id and channel number are the values that conventional mapping records store,
            // so they key the lookup below.
            var zoneId = channels.Fields["ZoneID"].get_ValueLong(channelRecord);
            var channelNo = channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(channelRecord);

            var mychannels = this.GetConventionalAssignmentsByZoneChannel(tier.CurrentProvider, zoneId, channelNo);
            // Any mapping that uses the channel blocks hiding it. Only the first match's zone and
            // workgroup names fill the message tokens, even when several mappings exist.
            if (mychannels.Any())
            {
                var matrixRecord = mychannels.First();
                var workGroup = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(matrixRecord);
                var zone = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(matrixRecord);
                tier.Messenger.MsgBox(Resources.CannotSetChannelToHiddenItIsUsedByZone_tk0_Workgroup_tk1_, MsgBoxStyle.Exclamation, new[] { zone, workGroup });
                return false;
            }
            return true;
        }

        public void OnNetworkIdChanged(Iprovider provider, int oldNetworkId, int recordNumber)
        {
            // The record number indexes the trunked network table, and its IDTRACKER value is
            // taken as the network's new id.
            var networkId = provider.get_Items((int)dsdbm_items_main.uimpdm_trunked_network_ID).Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);
            var assignments = provider.get_Items((int)dsdbm_items_main.uimpdm_matrix);
            // Hands the old and new ids to ReplaceLong on the cross-mapping network field so that
            // matrix records holding the old id can take the new one.
            assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].ReplaceLong(oldNetworkId, networkId);
        }
        #endregion

    }
}
