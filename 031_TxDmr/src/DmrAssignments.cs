/*
 * Manages DMR matrix assignment records by reading and writing fields of the virtual matrix item
 * and its raw assignment item, always addressed by record number. Query methods filter record
 * numbers with deferred LINQ chains. Validation methods show an exclamation message box through
 * the tier's messenger and return false when a check fails. Much of the work reaches shared state
 * on TierSupport.gobjLocalTier, such as trunked networks, workgroups, matrix and fleet identity,
 * and casts it to concrete types. Change handlers keep dependent data in step: network ids on new
 * records, subscription workgroup names, 1343 talkgroup or individual rows, and cross-mapping
 * network ids.
 */
namespace TxDmr
{
    using System.Collections.Generic;
    using System.Linq;
    using TerminalSupportSoftwareResources.Properties;
    using Garteno.Utilities;
    using Types;
    using XpaCore;
    using XpaCore.CommonTier.MptDmrTrunking;
    using Microsoft.VisualBasic;

    /// <summary>
    /// Pairs the raw assignment item with the virtual matrix item through the overrides below.
    /// Methods that go through VirtualItemNumber and methods that index the item directly both end
    /// up on the same table.
    /// </summary>
    class DmrAssignments : ItemPair
    {
        // ReSharper disable InconsistentNaming
        /// <summary>
        /// Almost all field names use the structure name as a prefix(i.e VIRTUAL_MATRIX)
        /// but there is one exception. This is used to access the exception property.
        /// </summary>
        public string AssignmentNameField
        {
            // AssignmentNames reads each record's name through this property.
            // IsAssignmentNameValid reads the same field by its literal name instead.
            get { return "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"; }
        }

        /// <summary>
        /// The ID of the radio network this assignment is in
        /// </summary>
        public override string IdField
        {
            get { return "DSDBM_MATRIX_NETWORK_ID"; }
        }
        // ReSharper restore InconsistentNaming

        public override dsdbm_items_main RawItemNumber
        {
            get { return dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX_ASSIGNMENT_RAW; }
        }

        public override dsdbm_items_main VirtualItemNumber
        {
            // AssignmentNames, OnChangeReplaceWorkgroupName and Validate1343Number index
            // provider.Items with this value.
            get { return dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX; }
        }

        /// <summary>
        /// On adding a new dmr assignment, update the network id to match current network
        /// </summary>
        /// <param name="provider"></param>
        public void PostAddProcessing(Iprovider provider)
        {
            // Targets the virtual item, not the raw one, so the network id lands on the record the
            // user sees.
            var assignments = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX];
            // The value is written to the record numbered RecordCount, which is treated as the
            // record just added. This means the call must come after the add, while that record is
            // still last.
            assignments.Fields["DSDBM_MATRIX_NETWORK_ID"].set_ValueLong(assignments.RecordCount,
                ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider));
        }

        /// <summary>
        /// Returns true when at least one raw assignment of network element type cross-maps to the
        /// given network. The network is identified by its tracker id, not by its record number.
        /// </summary>
        public bool CrossNetworkAssignmentsExist(Itier tier, int networkRecordNumber)
        {
            // Converts the network record number into the tracker id stored in the assignments'
            // cross-mapping field. Comparing the record number directly would match the wrong
            // records.
            var networkId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_MPT_NETWORK]
                .Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkRecordNumber);

            var assignments = tier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX_ASSIGNMENT_RAW];
			// Only records that pass both filters count, so cross-mapping values on non-network
			// assignments are ignored.
			return !assignments.RecordNumbers
                .Where(recordNumber => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber) == networkId)
                .Where(recordNumber => assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
                .IsEmpty();
        }

        /// <summary>
        /// Get cross network assignments that are for the specified network Id and workgroup name
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="networkId"></param>
        /// <param name="workgroupName"></param>
        /// <returns>List of record numbers</returns>
        public IEnumerable<int> GetCrossNetworkAssignmentsForWorkgroup(Iprovider provider, int networkId, string workgroupName)
        {
            // An empty zone name switches off the zone filter, so every zone matches.
            return GetCrossNetworkAssignmentsForWorkgroupOrZone(provider, networkId, workgroupName, string.Empty);
        }

        /// <summary>
        /// Get cross network assignments that are for the specified network Id and zone name
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="networkId"></param>
        /// <param name="zoneName"></param>
        /// <returns>List of record numbers</returns>
        public IEnumerable<int> GetCrossNetworkAssignmentsForZone(Iprovider provider, int networkId, string zoneName)
        {
            // An empty workgroup name switches off the workgroup filter, so every workgroup
            // matches.
            return GetCrossNetworkAssignmentsForWorkgroupOrZone(provider, networkId, string.Empty, zoneName);
        }

        private IEnumerable<int> GetCrossNetworkAssignmentsForWorkgroupOrZone(Iprovider provider, int networkId,
            string workgroupName, string zoneName)
        {
            var assignments = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX_ASSIGNMENT_RAW];
			// Deferred query: the filters rerun each time the result is enumerated, against the
			// data as it is then. For example, with networkId 4, workgroup "" and zone "North", it
			// yields network-type records cross-mapped to 4 whose cross-mapping zone is exactly
			// "North". If both names are null or empty, it yields every network-type record for
			// that network.
			return assignments.RecordNumbers
                .Where(recordNumber => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber) == networkId)
                .Where(recordNumber => assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
                .Where(recordNumber => string.IsNullOrEmpty(workgroupName) || assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].get_ValueString(recordNumber) == workgroupName)
                .Where(recordNumber => string.IsNullOrEmpty(zoneName) || assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(recordNumber) == zoneName);
        }

        /// <summary>
        /// Test if the name is used by any assignment
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="workgroupOrAssignmentName">Name to look for</param>
        /// <returns>true if an assignment has this name</returns>
        public bool IsAssignmentNameInUse(Iprovider provider, string workgroupOrAssignmentName)
        {
            // String comparison here is exact and case-sensitive. "Ops" does not match "ops".
            return AssignmentNames(provider).Contains(workgroupOrAssignmentName);
        }

        private IEnumerable<string> AssignmentNames(Iprovider provider)
        {
            var item = provider.Items[(int)VirtualItemNumber];
            // Projects one name per virtual record. Records with an empty name contribute empty
            // strings, so an empty search name can match them.
            return item.RecordNumbers
                .Select(recordNumber => item.Fields[AssignmentNameField].get_ValueString(recordNumber));
        }

        /// <summary>
        /// Test if the assignment name is valid
        /// </summary>
        /// <param name="name">Name to check</param>
        /// <param name="assignmentRecordNumber">The current assignment record number, so that the name is not checked against itself. Set to -1 if we don't want this check.</param>
        /// <returns>true if the specified value is valid</returns>
        public bool IsAssignmentNameValid(Itier tier, string name, int assignmentRecordNumber)
        {
            // A null or empty name skips every check below and is accepted.
            if (string.IsNullOrEmpty(name))
            {
                return true;
            }
			
            string msg;
            // The selector's reserved label is refused before any data lookup.
            if (name == Resources.FromSelector)
            {
                msg = string.Format(Resources.Tk0_CannotBeUsedAsItIsReservedByTheSystem, name);
                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                return false;
            }

            // Test if this assignment name is the same as an existing workgroup name.
            // We can't use workgroup name field names below 2.4, so just search the data directly
            var workgrouNameField = tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.VirtualItemNumber]
                .Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];
            // Any workgroup already holding the name rejects it. No record is excluded here, so
            // the check does not depend on assignmentRecordNumber.
            if (workgrouNameField.CountMatchesString(name) != 0)
            {
                msg = string.Format(Resources.Tk0_IsInUseAsAnAssignmentOrWorkgroupName, name);
                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                return false;
            }

            // Test if this assignment name is the same as an existing assignment name within the same zone
            var assignmentItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX];
            // The zone comes from the record being edited. A clash only counts inside that zone.
            var zoneName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(assignmentRecordNumber);
            // Skips the edited record itself. For example, if record 3 in zone "A" is named "Ops",
            // a record 5 in zone "A" also named "Ops" causes a rejection, but a record 5 in zone
            // "B" does not.
            var recordsWithName = assignmentItem.RecordNumbers
                .Where(recordNumber => recordNumber != assignmentRecordNumber)
                .Where(recordNumber => assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber) == zoneName)
                .Where(recordNumber => assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber) == name);
            if (recordsWithName.Any())
            {
                msg = string.Format(Resources.Tk0_IsInUseAsAnAssignmentNameInThisZone, name);
                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Called when the user is attempting to alter the dsdbm_enable_t of a matrix so we make sure that the assignment and subscription
        /// workgroup names are modified accordingly
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="value"></param>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        public bool OnChangeReplaceWorkgroupName(Itier tier, dsdbm_enable_t value, int recordNumber)
        {
            IdbItem assignmentItem = tier.CurrentProvider.Items[(int)VirtualItemNumber];
            var assignmentName       = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber);
            var assignmentWorkgroup  = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);

            // Only enabling needs a name. Disabling goes ahead even when the assignment has no
            // name.
            if ( (value == dsdbm_enable_t.DSDBM_ENABLED) &&
                (string.IsNullOrEmpty(assignmentName)))
            {
                tier.Messenger.MsgBox(Resources.PleaseSpecifyAssignmentName, MsgBoxStyle.Exclamation);
                return false;
            }

            var zone                 = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);

            //We want to iterate through subscriptions and update their workgroup names accordingly
            TierSupport.gobjLocalTier.DmrWorkgroups.UpdateSubscriptionWorkgroupNamesForChangeReplaceName(tier.CurrentProvider, 
                                                                                                         value, 
                                                                                                         zone, 
                                                                                                         assignmentWorkgroup, 
                                                                                                         assignmentName);
            return true;
        }

        /// <summary>
        /// Makes sure a row exists in the 1343 talkgroup or individual table for the prefix and
        /// ident that this group number maps to. The mapping uses the current network and the
        /// element type of the edited record.
        /// </summary>
        public void UpdateMpt1343NumberDependencies(Itier tier, int groupNumber, int recordNumber)
        {
            var networkRecord = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkRecordNumber(tier.CurrentProvider);

            var crossMappings = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX];
            var assignmentType = (uimpdm_matrixElementType_t)crossMappings.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
            // The ident depends on the element type, so the same group number can give different
            // idents for group and individual assignments.
            var ident = TierSupport.gobjLocalTier.Matrix.GetMpt1327Ident(tier.CurrentProvider, groupNumber, networkRecord, assignmentType);
            var prefix = TierSupport.gobjLocalTier.TrunkedNetworks.GetMPT1327PrefixForMPT1343Network(tier.CurrentProvider, networkRecord);

            var table = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_TALKGROUP_INDIVIDUAL1343];
            var prefixField = table.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"];
            var identField = table.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"];

            var matchingRecords = table.RecordNumbers
                .Where(record => prefixField.get_ValueLong(record) == prefix)
                .Where(record => identField.get_ValueLong(record) == ident);
            // An existing row with the same prefix and ident ends the method, so repeated calls
            // never add duplicate rows.
            if (matchingRecords.Any())
            {
                return;
            }

            // The new row gets only prefix and ident. Any other fields are left as AddRecord
            // creates them.
            var newRecordNumber = table.AddRecord();
            {
                prefixField.set_ValueLong(newRecordNumber, prefix);
                identField.set_ValueLong(newRecordNumber, @ident);
            }
        }

        /// <summary>
        /// Two stages. First the number is checked with the record's stored prefix and ident under
        /// the current dialling scheme. Then it is checked against the fleet's high limit for the
        /// record's element type.
        /// </summary>
        public bool Validate1343Number(Itier tier, int value, int recordNumber)
        {
            var prefix = tier.CurrentProvider
                             .get_Field("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX")
                             .get_ValueLong(recordNumber);
            var ident = tier.CurrentProvider
                            .get_Field("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT")
                            .get_ValueLong(recordNumber);

            var diallingScheme = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider);

            var validationResult = ((XpaCore.CommonTier.FleetIdentity)TierSupport.gobjLocalTier.FleetIdentity).Validate1343Number(diallingScheme, prefix, ident, value);
            // A failed first stage shows the returned message and stops before the type-specific
            // check.
            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            var assignmentType = (uimpdm_matrixElementType_t)tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber]
                                                        .Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);

            // Group assignments are checked against the high group number. Individual assignments
            // are checked against the high individual number.
            switch (assignmentType)
            {
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP:
                    return ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", true);
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL:
                    return ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", true);
            }

            // Any other element type, such as network or conventional channel, is rejected with no
            // message shown.
            return false;
        }

        /// <summary>
        /// The stored MPT1343 number is passed with the new prefix and 0 for the ident, so only
        /// prefix against number is checked.
        /// </summary>
        public bool ValidationPrefix(Itier tier, int prefix, int recordNumber)
        {
            var mptNum = tier.CurrentProvider.get_Field("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER").get_ValueLong(recordNumber);
            return ((XpaCore.CommonTier.FleetIdentity)TierSupport.gobjLocalTier.FleetIdentity).ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, mptNum, prefix, 0);
        }

        /// <summary>
        /// Mirror of ValidationPrefix: the ident is checked against the stored MPT1343 number, and
        /// 0 is passed in the prefix slot.
        /// </summary>
        public bool ValidationIdent(Itier tier, int ident, int recordNumber)
        {
            var mptNum = tier.CurrentProvider.get_Field("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER").get_ValueLong(recordNumber);
            return ((XpaCore.CommonTier.FleetIdentity)TierSupport.gobjLocalTier.FleetIdentity).ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, mptNum, 0, ident);
        }

        /// <summary>
        /// Reads the type from the virtual item and casts the stored long to the enum unchecked. An
        /// unknown stored value passes through unchanged.
        /// </summary>
        public virtual uimpdm_matrixElementType_t GetAssignmentType(Iprovider provider, int recordNr)
        {
            var item = (uimpdm_matrixElementType_t)provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX].Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNr);
            return item;
        }

        /// <summary>
        /// Matches conventional channel assignments on both channel number and zone id. The same
        /// channel number in another zone does not match.
        /// </summary>
        private IEnumerable<int> GetConventionalAssignmentsByZoneChannel(Iprovider provider, int zoneId, int channelNumber)
        {
            var assignments = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX_ASSIGNMENT_RAW];
			return assignments.RecordNumbers
                .Where(record => assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL)
                .Where(record => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].get_ValueLong(record) == channelNumber)
                .Where(record => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].get_ValueLong(record) == zoneId);
        }

        /// <summary>
        /// Stops a channel from being hidden while any conventional assignment refers to it.
        /// </summary>
        public bool ValidateChangeChannelToHidden(Itier tier, int channelRecord)
        {
            var channels = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL];
            var assignments = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX_ASSIGNMENT_RAW];

            // The channel record supplies the zone id and channel number used by the assignment
            // query.
            var zoneId = channels.Fields["ZoneID"].get_ValueLong(channelRecord);
            var channelIndex = channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(channelRecord);

            var matchingRecords = GetConventionalAssignmentsByZoneChannel(tier.CurrentProvider, zoneId, channelIndex);
            // Any and First each run the deferred query again over all raw records.
            if (matchingRecords.Any())
            {
                var record = matchingRecords.First();
                var workgroup = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(record);
                var zone = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(record);

                // Only the first match is reported, with its zone and workgroup names filled into
                // the message.
                tier.Messenger.MsgBox(Resources.CannotSetChannelToHiddenItIsUsedByZone_tk0_Workgroup_tk1_, MsgBoxStyle.Exclamation, zone, workgroup);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Runs when a network's tracker id changes. It moves cross-mapping references from the old
        /// id to the new one.
        /// </summary>
        public void OnNetworkIdChanged(Iprovider provider, int oldNetworkId, int recordNumber)
        {
            // The new id is read from the network record, so that record must already hold the
            // updated value when this is called.
            var newNetworkId =
                provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_MPT_NETWORK].Fields["DSDBM_MPT_NETWORK_IDTRACKER"]
                    .get_ValueLong(recordNumber);

            // This is the same raw field that CrossNetworkAssignmentsExist and the cross-network
            // queries compare against. Leaving it on the old id would make those lookups miss the
            // renumbered network.
            provider.Items[(int) dsdbm_items_main.DSDBM_ITEM_VIRTUAL_MATRIX_ASSIGNMENT_RAW].Fields[
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].ReplaceLong(oldNetworkId, newNetworkId);
        }
    }
}
