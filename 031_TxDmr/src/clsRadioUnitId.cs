/*
 * Validates and adjusts MPT1327 call limits, group numbers and zone group subscriptions held in
 * provider items addressed through Criteria item numbers and named fields. Fleet map lookups turn
 * a network's fleet number prefix into an individual or group range, which then both validates
 * typed call limits and clamps stored restrict-call limits. Subscription rules keep a permanent
 * group subscribed, keep priority off scan groups and require matching workgroup assignments. When
 * a new priority is chosen, the existing priority subscriptions are demoted. Count checks cap
 * selectable, subscribed and per-scan-group subscriptions per network at a limit that depends on
 * the zone/workgroup flag.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.Utilities;
using XpaCore;

namespace TxDmr {
    /// <summary>
    /// Holds no state of its own; every method reads and writes the provider passed in, directly or
    /// through the tier's CurrentProvider, and reports problems through the tier's Messenger.
    /// </summary>
    public class clsRadioUnitId {
        #region Group Call Limits

        /// <summary>
        /// Reports whether the group call limit fields for a network record are editable, so it
        /// decides the enabled state rather than the values.
        /// </summary>
        public bool GroupCallFieldsEnabled(Types.Iprovider provider, Types.Itier delegateTier, string uiid, int recordNumber) {
            // Any non-MPT1327 network hands the decision to the delegate tier's validator, which
            // judges by uiid alone.
            if (provider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(recordNumber) != (int) dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327) {
                return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
            }
            // For MPT1327 the fields are only enabled when a fleet map record covers the prefix
            // and its group range is not the (0,0) value that GetGroupRangeForNetwork uses for an
            // empty low bound.
            Range<int> range = GetGroupRangeForNetwork(provider, recordNumber);
            if (range == null) { return false; }
            if (range.Min == 0 && range.Max == 0) { return false; }
            return true;
        }

        /// <summary>
        /// Finds the individual-call range for a network by scanning fleet map records in order.
        /// The first record whose prefix start and stop both bound the network's fleet number
        /// prefix wins.
        /// </summary>
        public Range<int> GetIndiviualRangeForNetwork(Types.Iprovider provider, int recordNumber) {
            // The network record number selects which network's prefix is read; the fleet map item
            // itself is scanned from record 1 to RecordCount.
            int mpt1327Prefix = provider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(recordNumber);
            Types.IdbItem item = provider.Items[Criteria.DmrMptFleetMapItemNumber];
            for (int rec = 1; rec <= item.RecordCount; rec++) {
                int prefixStart = item.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(rec);
                int prefixStop = item.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(rec);
                // Both bounds are inclusive. A prefix of 205 matches a record with start 200 and
                // stop 210, and also records with start or stop equal to 205.
                if (prefixStart <= mpt1327Prefix && prefixStop >= mpt1327Prefix) {
                    int minimum = item.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(rec);
                    int maximum = item.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(rec);
                    return new Range<int>(minimum, maximum);
                }
            }
            // Null means the network's prefix falls in no fleet map record. Callers must handle
            // this; ValidationCallLimit refuses a non-zero limit for it.
            return null;
        }

        /// <summary>
        /// Same prefix match as GetIndiviualRangeForNetwork, but it returns the group range, which
        /// the fleet map stores as strings rather than longs.
        /// </summary>
        public Range<int> GetGroupRangeForNetwork(Types.Iprovider provider, int recordNumber) {
            int mpt1327Prefix = provider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(recordNumber);
            Types.IdbItem item = provider.Items[Criteria.DmrMptFleetMapItemNumber];
            for (int rec = 1; rec <= item.RecordCount; rec++) {
                int prefixStart = item.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(rec);
                int prefixStop = item.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(rec);
                if (prefixStart <= mpt1327Prefix && prefixStop >= mpt1327Prefix) {
                    // The low and high bounds are read as text. An empty low bound marks a fleet
                    // with no group range.
                    string minimum = item.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].get_ValueString(rec);
                    string maximum = item.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].get_ValueString(rec);
                    // Only the low bound is tested for emptiness. A (0,0) range is the marker that
                    // GroupCallFieldsEnabled and UpdateRestrictCallGroupRange treat as "no group
                    // range".
                    if (string.IsNullOrEmpty(minimum)) { return new Range<int>(0, 0); }
                    // int.Parse throws FormatException on text that is not an integer. For
                    // example, "1000" and "1999" give a range of 1000..1999.
                    return new Range<int>(int.Parse(minimum), int.Parse(maximum));
                }
            }
            // Null means no fleet map record covers the prefix, which is distinct from the (0,0)
            // no-group-range result.
            return null;
        }

        /// <summary>
        /// Validates an individual call limit. The range lookup is passed as a lambda, so it only
        /// runs when the network uses MPT1327.
        /// </summary>
        public bool ValidateIndividualCallLimit(Types.Itier tier, Types.Itier delegateTier, string uiid, string otherUiid, int value, int recordNumber) {
            return ValidationCallLimit(tier, delegateTier, uiid, otherUiid, value, recordNumber, () => GetIndiviualRangeForNetwork(tier.CurrentProvider, recordNumber));
        }

        /// <summary>
        /// Validates a group call limit the same way, using the group range lookup.
        /// </summary>
        public bool ValidateGroupCallLimit(Types.Itier tier, Types.Itier delegateTier, string uiid, string otherUiid, int value, int recordNumber) {
            return ValidationCallLimit(tier, delegateTier, uiid, otherUiid, value, recordNumber, () => GetGroupRangeForNetwork(tier.CurrentProvider, recordNumber));
        }

        /// <summary>
        /// Shared check for both call limits. The fleet range test applies only under MPT1327, and
        /// the delegate validator always runs afterwards unless the range test fails first.
        /// </summary>
        private bool ValidationCallLimit(Types.Itier tier, Types.Itier delegateTier, string uiid, string otherUiid, int value, int recordNumber, Func<Range<int>> getRange) {
            // The dialling scheme is read for the record being validated, not for the current
            // network selector.
            if (TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, recordNumber) == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327) {
                Range<int> range = getRange();
                // Zero is accepted without any range test. It also never reaches the Includes call
                // on a null range, because the value != 0 test short-circuits.
                if (value != 0 && range == null) {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PrefixMustLieWithinAFleetRange, MsgBoxStyle.Exclamation);
                    return false;
                }
                // The message shows the field label, the range bounds and the network's prefix.
                // For example, value 2500 against range 1000..1999 is rejected and names 1000,
                // 1999 and the prefix.
                if (value != 0 && !range.Includes(value)) {
                    int prefix = tier.CurrentProvider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(recordNumber);
                    tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustLieWithinTheApplicableFleetRangeForTheSpecifiedPrefix, tier.Messenger.GetFieldLabel(uiid), range.Min, range.Max, prefix), MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            // The value is boxed because ValidatingByUIID takes a ref object. Any change it makes
            // to boxedValue is not copied back to the caller.
            object boxedValue = value;
            if (!delegateTier.Validator.ValidatingByUIID(uiid, ref boxedValue, recordNumber)) { return false; }
            return true;
        }

        /// <summary>
        /// Clamps the stored individual restrict-call bounds of a network record into the fleet
        /// range, and returns whether either bound was changed.
        /// </summary>
        private bool UpdateRestrictCallIndividualRange(Types.Iprovider provider, int networkRecordNumber) {
            Range<int> permittedIndividualRange = GetIndiviualRangeForNetwork(provider, networkRecordNumber);
            // With no matching fleet record nothing is clamped, and the update counts as
            // unchanged.
            if (permittedIndividualRange == null) { return false; }
            Types.IdbItem restrictCallsItem = provider.Items[Criteria.DmrRestrictsItemNumber];
            bool isChanged = false;
            // The restricts item is indexed by the same record number as the network. A stored
            // zero is treated as unset and left alone.
            int restrictCallsUnitStart = restrictCallsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"].get_ValueLong(networkRecordNumber);
            // A low bound outside the range is moved to the range minimum. For example, with range
            // 20..50, a stored 10 becomes 20.
            if (restrictCallsUnitStart != 0 && !permittedIndividualRange.Includes(restrictCallsUnitStart)) {
                restrictCallsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"].set_ValueLong(networkRecordNumber, permittedIndividualRange.Min);
                isChanged = true;
            }
            int restrictCallsUnitEnding = restrictCallsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"].get_ValueLong(networkRecordNumber);
            // A high bound outside the range is moved to the range maximum. For example, with
            // range 20..50, a stored 70 becomes 50.
            if (restrictCallsUnitEnding != 0 && !permittedIndividualRange.Includes(restrictCallsUnitEnding)) {
                restrictCallsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"].set_ValueLong(networkRecordNumber, permittedIndividualRange.Max);
                isChanged = true;
            }
            return isChanged;
        }

        /// <summary>
        /// Clamps the stored group restrict-call bounds. Unlike the individual version, it can
        /// clear both bounds when the fleet has no group range.
        /// </summary>
        private bool UpdateRestrictCallGroupRange(Types.Iprovider provider, int networkRecordNumber) {
            Range<int> permittedGroupRange = GetGroupRangeForNetwork(provider, networkRecordNumber);
            if (permittedGroupRange == null) { return false; }
            Types.IdbItem restrictCallsItem = provider.Items[Criteria.DmrRestrictsItemNumber];
            int restrictCallsUnitStart = restrictCallsItem.Fields["DSDBM_MPT_GROUP_CALL_MIN_UI"].get_ValueLong(networkRecordNumber);
            int restrictCallsUnitEnding = restrictCallsItem.Fields["DSDBM_MPT_GROUP_CALL_MAX_UI"].get_ValueLong(networkRecordNumber);
            // If either stored bound is zero, the pair is treated as unset, and no clamping or
            // clearing happens.
            if (restrictCallsUnitStart == 0 || restrictCallsUnitEnding == 0) { return false; }
            // A (0,0) fleet group range leaves no valid group numbers, so both stored bounds are
            // reset to zero and a change is reported.
            if (permittedGroupRange.Min == 0 && permittedGroupRange.Max == 0) {
                restrictCallsItem.Fields["DSDBM_MPT_GROUP_CALL_MIN_UI"].set_ValueLong(networkRecordNumber, 0);
                restrictCallsItem.Fields["DSDBM_MPT_GROUP_CALL_MAX_UI"].set_ValueLong(networkRecordNumber, 0);
                return true;
            }
            bool isChanged = false;
            // Each bound is clamped on its own, so only the out-of-range side changes. For
            // example, with range 100..199, stored values 150 and 250 become 150 and 199.
            if (!permittedGroupRange.Includes(restrictCallsUnitStart)) {
                restrictCallsItem.Fields["DSDBM_MPT_GROUP_CALL_MIN_UI"].set_ValueLong(networkRecordNumber, permittedGroupRange.Min);
                isChanged = true;
            }
            if (!permittedGroupRange.Includes(restrictCallsUnitEnding)) {
                restrictCallsItem.Fields["DSDBM_MPT_GROUP_CALL_MAX_UI"].set_ValueLong(networkRecordNumber, permittedGroupRange.Max);
                isChanged = true;
            }
            return isChanged;
        }

        /// <summary>
        /// Clamps the current network's restrict-call ranges after fleet or prefix data changes,
        /// and tells the user once if anything moved.
        /// </summary>
        public void UpdateRestrictCallRanges(Types.Itier tier) {
            // The current network record is read from record 1 of the current network selector
            // item.
            int currentMptNetwork = tier.CurrentProvider.Items[Criteria.CurrentNetworkSelectorItemNumber].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            if (TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, currentMptNetwork) != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327) {
                return;
            }
            // Both results are stored before they are tested, so both updates always run; an ||
            // between the calls would skip the group update after an individual change.
            bool hasUpdatedIndividualRange = UpdateRestrictCallIndividualRange(tier.CurrentProvider, currentMptNetwork);
            bool hasUpdatedGroupRange = UpdateRestrictCallGroupRange(tier.CurrentProvider, currentMptNetwork);
            // One information message covers either or both changes.
            if (hasUpdatedIndividualRange || hasUpdatedGroupRange) {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.RestrictCallRangesModified, MsgBoxStyle.Information);
            }
        }
        #endregion

        /// <summary>
        /// Whole-configuration check that every defined group number of each MPT1327 network lies
        /// in a fleet. It stops at the first failure and reports it.
        /// </summary>
        public bool FinalValidateMpt1327GroupNumbers(Types.Itier tier) {
            Types.Iprovider provider = tier.CurrentProvider;
            //All NetworkRecords that have dialling scheme = MPT1327
            int[] recNos = provider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_DIALLING_SCHEME"].FindMatchesLong((int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327);
            foreach (int rec in recNos) {
                //All fleetsIds that are referenced from the networks that have dialling scheme = MPT1327
                int fleetId = provider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(rec);
                // Subscriptions are matched on their network id field against the fleet id value
                // read from the network record.
                int[] recs = provider.Items[Criteria.DmrSubscriptionsItemNumber].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].FindMatchesLong(fleetId);
                foreach (int trec in recs) {
                    //All group numbers that belong to that fleet id.
                    Types.IdbItem groupNumbersItem = provider.Items[Criteria.DmrSubscriptionsItemNumber];
                    int prefix = groupNumbersItem.Fields["DSDBM_MPT_GROUP_PREFIX_UI"].get_ValueLong(trec);
                    int ident = groupNumbersItem.Fields["DSDBM_MPT_GROUP_IDENT_UI"].get_ValueLong(trec);
                    // A prefix and ident of 0 and 0 is an undefined group and is skipped rather
                    // than rejected.
                    if (IsAnUndefinedMpt1327GroupCall(prefix, ident)) { continue; }
                    //calling IsGroupPrefixAndIdentInMPT1327Fleet gets a flag indicating if that group number is in any of the defined mpt1327 fleets.
                    if (!TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.DSDBM_ITEMS_panelDmrNetwork, fleetId, prefix, ident, false)) {
                        tier.Messenger.MsgBox(
                            string.Format(
                                TerminalSupportSoftwareResources.Properties.Resources.TrunkedNetwork_Tk0_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForGroup,
                               fleetId,
                                System.Environment.NewLine,
                               prefix,
                                ident),
                            MsgBoxStyle.Exclamation);
                        // Returns on the first group outside every fleet, so only one message is
                        // ever shown per call.
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// The 0/0 pair is the only combination treated as undefined. A group with prefix 0 and
        /// ident 5 is still checked.
        /// </summary>
        private bool IsAnUndefinedMpt1327GroupCall(int prefix, int ident) {
            return prefix == 0 && ident == 0;
        }

        /// <summary>
        /// Form-level version of the group number check. It covers only the current network and the
        /// group records on the zone groups form.
        /// </summary>
        public bool FormValidateMpt1327GroupNumbers(Types.Itier tier) {
            Types.Iprovider provider = tier.CurrentProvider;
            // The fleet id is read before the dialling scheme is tested. Under any other scheme
            // the method returns true without checking any group.
            int currentMptNetwork = provider.Items[Criteria.CurrentNetworkSelectorItemNumber].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1); ;
            //All fleetsIds that is referenced from the current network
            int fleetId = provider.Items[Criteria.DmrNetworksItemNumber].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(currentMptNetwork); ;
            // The dialling scheme here comes from provider.get_Field rather than through the
            // networks item, and is read at the current network record.
            if (provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(currentMptNetwork) != (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327) {
                return true;
            }
            // Every record of the zone groups item is checked against the current network's fleet
            // id.
            Types.IdbItem groupNoItem = provider.Items[Criteria.DmrZonesItemNumber];
            for (int rec = 1; rec <= groupNoItem.RecordCount; rec++) {
                //All group numbers of the group form.
                int prefix = groupNoItem.Fields["DSDBM_MPT_GROUP_PREFIX_UI"].get_ValueLong(rec);
                int ident = groupNoItem.Fields["DSDBM_MPT_GROUP_IDENT_UI"].get_ValueLong(rec);
                if (IsAnUndefinedMpt1327GroupCall(prefix, ident)) { continue; }
                //calling IsGroupPrefixAndIdentInMPT1327Fleet gets a flag indicating if that group number is in any of the defined mpt1327 fleets.
                if (!TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.DSDBM_ITEMS_dmr_zonegroups, fleetId, prefix, ident, false)) {
                    tier.Messenger.MsgBox(
                         string.Format(
                             TerminalSupportSoftwareResources.Properties.Resources.TrunkedNetwork_Tk0_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForGroup,
                            currentMptNetwork,
                             System.Environment.NewLine,
                            prefix,
                             ident),
                         MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Validates a typed group prefix. The delegate validator runs first, so its rejection
        /// stops the check before any fleet test.
        /// </summary>
        public bool ValidateMpt1327GroupPrefix(Types.Itier tier, Types.Itier delegateTier, string uiid, Object value, int recordNumber) {
            if (!delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber)) { return false; }
            // The fleet test applies only when the current trunked network uses MPT1327.
            if (TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider) != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327) { return true; }
            int prefix = Convert.ToInt32(value);
            // The ident comes from the same record, so the prefix is judged together with the
            // ident already stored.
            int ident = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_IDENT_UI").get_ValueLong(recordNumber);
            if (IsAnUndefinedMpt1327GroupCall(prefix, ident)) {
                return true;
            }
            // Passes -1 for both the fleet id and the ident, and true for the last flag, unlike
            // the form and final checks, which pass a fleet id, the ident and false.
            if (TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.DSDBM_ITEMS_dmr_zonegroups, -1, prefix, -1, true)) {
                return true;
            }
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PrefixMustLieWithinAFleetRange, MsgBoxStyle.Exclamation);
            return false;
        }

        #region Subscribed To states

        /// <summary>
        /// Runs the group-select rule and then the workgroup rule, and stops at the first
        /// rejection, so only one message appears.
        /// </summary>
        public bool ValidateSubscribedState(Types.Itier tier, int recordNumber, int newValue) {
            if (!ValidateSubscribedStateAgainstGroupSelectAttrubute(tier, recordNumber, newValue)) {
                return false;
            }
            if (!ValidateSubscribedAgainstWorkgroups(tier, recordNumber, newValue)) {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Blocks two combinations: unsubscribing a permanent group, and choosing priority for a
        /// scan group.
        /// </summary>
        public bool ValidateSubscribedStateAgainstGroupSelectAttrubute(Types.Itier tier, int recordNumber, int newValue) {
            Types.IdbItem groupMembershipOnTrunkedZoneItem = tier.CurrentProvider.Items[Criteria.DmrZoneSubscriptionsItemNumber];
            Types.IdbField groupSelectAttributeField = groupMembershipOnTrunkedZoneItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];

            // The permanent check only stops a change to UNSUBSCRIBED. Other subscription states
            // on a permanent group pass this rule.
            if (groupSelectAttributeField.get_ValueLong(recordNumber) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_PERMANENT && newValue == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_UNSUBSCRIBED) {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SubscribedCannotBeUnsubscribedIfPermanent, MsgBoxStyle.Exclamation);
                return false;
            }
            // Only SELECTED_WITH_PRIORITY is restricted for scan groups. SELECTABLE_AND_SCAN
            // groups may still take priority.
            if (newValue == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED_WITH_PRIORITY) {
                dsdbm_groupSelect_t groupSelectValue = (dsdbm_groupSelect_t)groupSelectAttributeField.get_ValueLong(recordNumber);
                if (groupSelectValue == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SCAN) {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SubscribedWithPriorityNotAllowedForScanGroups, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Any subscribed state must have at least one assignment in the subscription's workgroup
        /// and zone whose element type is allowed for that state. Unsubscribing is always accepted
        /// here.
        /// </summary>
        public virtual bool ValidateSubscribedAgainstWorkgroups(Types.Itier tier, int recordNumber, int newValue) {
            Types.IdbItem groupMembershipOnTrunkedZoneItem = tier.CurrentProvider.Items[Criteria.DmrZoneSubscriptionsItemNumber];
            if (newValue != (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_UNSUBSCRIBED) {
                var assignmentsItem = tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
                var virtualMatrixAssignmentZoneNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
                var matrixElementTypeField = assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
                var matrixElementReplaceWorkgroupNameField = assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"];
                var matrixAssignmentField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
                var virtualMatrixAssigmentWorkgroupNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];

                // The zone name at dimension row zero acts as a zone that matches every
                // assignment.
                string currentZone = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider);
                // An assignment matches on zone when the subscription's zone is the row-zero zone,
                // or when it equals the assignment's own zone.
                Func<string, string, bool> isAssignmentInZone = (subscriptionZoneName, assignmentZoneName) => subscriptionZoneName == currentZone || subscriptionZoneName == assignmentZoneName;
                // When the replace-workgroup flag equals 1 and the subscription zone is not row
                // zero, the workgroup name is compared with the assignment's name; otherwise it is
                // compared with the assignment's workgroup name.
                Func<string, int, string, bool> isAssignmentInWorkgroup = (workgroupName, assignmentRecord, zone) =>
                    workgroupName.Equals(matrixElementReplaceWorkgroupNameField.get_ValueLong(assignmentRecord) == 1 && zone != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider)
                        ? matrixAssignmentField.get_ValueString(assignmentRecord)
                        : virtualMatrixAssigmentWorkgroupNameField.get_ValueString(assignmentRecord));


                // The new value is cast to the subscription enum, which selects the set of
                // assignment element types that count.
                var subscriptionType = (dsdbm_mptGroupIsSubscribed_t)newValue;
                string zoneName = groupMembershipOnTrunkedZoneItem.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"].get_ValueString(recordNumber);
                string subscriptionWorkgroupName = groupMembershipOnTrunkedZoneItem.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"].get_ValueString(recordNumber);
                IEnumerable<int> possibleAssignments = null;

                // All three tests must pass for one assignment record. The allowed-type set is
                // requested again for every record tested.
                possibleAssignments = assignmentsItem.RecordNumbers.Where(assignmentRecord => isAssignmentInZone(zoneName, virtualMatrixAssignmentZoneNameField.get_ValueString(assignmentRecord)) &&
                                                                                              isAssignmentInWorkgroup(subscriptionWorkgroupName, assignmentRecord, zoneName) &&
                                                                                              TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForZoneSubscriptions(subscriptionType).Contains((uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(assignmentRecord)));
                // Check if the potential assignments (by type) exist inside the selected workgroup
                if (possibleAssignments.Count() == 0) {
                    // The workgroup name is passed as an extra message argument for the Tk0
                    // placeholder.
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouCanNotSelectSubscribedBecauseWorkgroup_Tk0_HasNoGroupAssignments, MsgBoxStyle.Exclamation, subscriptionWorkgroupName);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Enables "subscribe new entries" only when the zone/workgroup flag in record 1 of one
        /// restricts item is 1 and the user group edit field at recordNr of the other is also 1.
        /// </summary>
        public bool GetSubscribeNewEntriesEnabledState(Types.Iprovider provider, int recordNr) {
            Types.IdbItem zoneSubscriptions = provider.Items[Criteria.DmrRestrictsItemNumber];
            Types.IdbItem restricts = provider.Items[Criteria.RestrictsIemNumber];
            return restricts.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1 &&
                   zoneSubscriptions.Fields["DSDBM_MPT_USER_GROUP_EDIT"].get_ValueLong(recordNr) == 1;
        }

        /// <summary>
        /// Fills the scan group name of a newly added group membership record with the first scan
        /// group combo entry.
        /// </summary>
        public bool PostAddProcessingGroupMembership(Types.Iprovider provider) {
            Types.IdbItem groupMembership = provider.Items[Criteria.DmrZonesItemNumber];
            // The new record is taken to be the last one, so this depends on the add having just
            // appended it.
            int recordNumber = groupMembership.RecordCount;
            // First() throws InvalidOperationException when the combo item list is empty.
            groupMembership.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].set_ValueString(recordNumber, TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetScanGroupComboItems(provider).First());
            // Always returns false after setting the default.
            return false;
        }

        /// <summary>
        /// Reads whether the record's group select attribute is permanent, then applies the general
        /// subscription-state change rules.
        /// </summary>
        public virtual bool ValidateChangeGroupSubscriptionState(Types.Itier tier, int recordNr, int newValue) {
            Types.IdbField permanentGroupField = tier.CurrentProvider.Items[Criteria.DmrZoneSubscriptionsItemNumber].Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];
            return ValidateChangeSubscriptionState(tier, recordNr, permanentGroupField.get_ValueLong(recordNr) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_PERMANENT, newValue);
        }

        /// <summary>
        /// Keeps at most one priority among the zone subscriptions and the network's startup and
        /// home group settings. It asks before demoting an existing priority.
        /// </summary>
        public bool ValidateChangeSubscriptionState(Types.Itier tier, int recordNumber, bool groupIsPermanent, int newValue) {
            // SELECTED and UNSUBSCRIBED need no priority handling, so only a priority choice goes
            // through the rest.
            if (newValue == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED || newValue == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_UNSUBSCRIBED) { return true; }
            int currentMptNetwork = ((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkRecordNumber(tier.CurrentProvider);
            Types.IdbItem zoneSubscriptions = tier.CurrentProvider.Items[Criteria.DmrZoneSubscriptionsItemNumber];
            // This is a lazy query, so Any() and the foreach below each scan the subscriptions
            // again.
            var containsPriority = zoneSubscriptions.RecordNumbers.Where(subscriptionRecord => zoneSubscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(subscriptionRecord) == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED_WITH_PRIORITY);
            Types.IdbItem restricts = tier.CurrentProvider.Items[Criteria.DmrRestrictsItemNumber];
            // Both flags are read from the restricts record of the current network.
            bool containsHomePriority = restricts.Fields["DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED"].get_ValueLong(currentMptNetwork) == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED_WITH_PRIORITY;
            bool containsStartupPriority = restricts.Fields["DSDBM_DMR_HOME_GROUP_SUBSCRIBED"].get_ValueLong(currentMptNetwork) == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED_WITH_PRIORITY;
            // If any priority already exists, a No answer cancels the change and leaves every
            // field as it was.
            if (containsPriority.Any() || containsHomePriority || containsStartupPriority) {
                if (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OnlyOnePriorityGroupOrUserGroupPriorityAllowed, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No) {
                    return false;
                }
            }
            // After the user accepts, every existing priority subscription is demoted to plain
            // SELECTED before the caller stores the new priority.
            if (containsPriority.Any()) {
                foreach (var subscribedRecord in containsPriority) {
                    zoneSubscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].set_ValueLong(subscribedRecord, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED);
                }
            }

            // Demotes the field this flag was read from, so each flag clears exactly the field it
            // tested.
            if (containsHomePriority) {
                restricts.Fields["DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED"].set_ValueLong(currentMptNetwork, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED);
            }
            if (containsStartupPriority) {
                restricts.Fields["DSDBM_DMR_HOME_GROUP_SUBSCRIBED"].set_ValueLong(currentMptNetwork, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED);
            }
            return true;
        }

        /// <summary>
        /// The group select control is enabled only for scan and selectable-and-scan groups.
        /// </summary>
        public virtual bool ShouldGroupSelectBeEnabled(Types.Iprovider provider, int recordNumber) {
            Types.IdbItem zoneSubscriptions = provider.Items[Criteria.DmrZonesItemNumber];
            Types.IdbField groupSelectField = zoneSubscriptions.Fields["DSDBM_MPT_GROUP_SELECT"];
            dsdbm_groupSelect_t groupSelect = (dsdbm_groupSelect_t)groupSelectField.get_ValueLong(recordNumber);
            return groupSelect == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SCAN || groupSelect == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SELECTABLE_AND_SCAN;
        }

        /// <summary>
        /// Keeps a record consistent after its group select attribute changes. A scan group cannot
        /// keep priority, matching ValidateSubscribedStateAgainstGroupSelectAttrubute.
        /// </summary>
        public void UpdateSubscribedStateWhenGroupSelectAttrubutesChanged(Types.Itier tier, int recordNumber) {
            Types.IdbItem groupMembershipOnTrunkedZoneItem = tier.CurrentProvider.Items[Criteria.DmrZoneSubscriptionsItemNumber];
            Types.IdbField groupSelectAttributeField = groupMembershipOnTrunkedZoneItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];
            Types.IdbField subscribeStateField = groupMembershipOnTrunkedZoneItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"];
            // Only an exact SCAN value with priority is changed, and it drops to UNSUBSCRIBED
            // rather than SELECTED.
            if (groupSelectAttributeField.get_ValueLong(recordNumber) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SCAN
                && subscribeStateField.get_ValueLong(recordNumber) == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED_WITH_PRIORITY) {
                subscribeStateField.set_ValueLong(recordNumber, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_UNSUBSCRIBED);
            }
        }
        #endregion

        /// <summary>
        /// Copies user group priority values from the source restricts item into the override field
        /// of the destination, for data crossing the version 73 rename in one direction.
        /// </summary>
        public void BackwardsCompatibilityUpToVersion73RenameField(Types.Iprovider sourceProvider, Types.Iprovider destinationProvider) {
            // A null provider on either side throws before any field is touched.
            if (sourceProvider is null || destinationProvider is null) { throw new ArgumentNullException(); }
            Types.IdbItem sourceRestrictsItem = sourceProvider.Items[Criteria.DmrRestrictsItemNumber];
            Types.IdbField sourceRestictsField = sourceRestrictsItem.Fields["DSDBM_MPT_USER_GROUP_PRIORITY"];
            Types.IdbItem destinationRestrictsItem = destinationProvider.Items[Criteria.DmrRestrictsItemNumber];
            Types.IdbField destinationRestictsField = destinationRestrictsItem.Fields["DSDBM_MPT_USER_GROUP_OVERRIDE"];
            // Record numbers come from the destination, and each is read from the source under the
            // same number, so both items must hold matching record numbers.
            foreach (int record in destinationRestrictsItem.RecordNumbers) {
                destinationRestictsField.set_ValueLong(record, sourceRestictsField.get_ValueLong(record));
            }
        }

        /// <summary>
        /// The reverse copy: override values in the source go back into the priority field of the
        /// destination.
        /// </summary>
        public void BackwardsCompatibilityDownFromVersion73RenameField(Types.Iprovider sourceProvider, Types.Iprovider destinationProvider) {
            if (sourceProvider is null || destinationProvider is null) { throw new ArgumentNullException(); }
            Types.IdbItem sourceRestrictsItem = sourceProvider.Items[Criteria.DmrRestrictsItemNumber];
            Types.IdbItem destinationRestrictsItem = destinationProvider.Items[Criteria.DmrRestrictsItemNumber];
            Types.IdbField destinationRestictsField = destinationRestrictsItem.Fields["DSDBM_MPT_USER_GROUP_PRIORITY"];
            Types.IdbField sourceRestictsField = sourceRestrictsItem.Fields["DSDBM_MPT_USER_GROUP_OVERRIDE"];
            foreach (int record in destinationRestrictsItem.RecordNumbers) {
                destinationRestictsField.set_ValueLong(record, sourceRestictsField.get_ValueLong(record));
            }
        }

        /// <summary>
        /// When a workgroup becomes hidden, the current network's startup and home settings stop
        /// pointing at it.
        /// </summary>
        public void OnWorkgroupHiddenChanged(Types.Iprovider provider, int recordNumber) {
            Types.IdbItem workgroupMatrixItem = provider.Items[Criteria.DmrWorkgroupsItemNumber];
            // Unhiding, a flag of 0, needs no cleanup, so the method returns at once.
            if (workgroupMatrixItem.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(recordNumber) == 0) { return; }
            string workgroupName = workgroupMatrixItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);
            int currentMptNetwork = ((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkRecordNumber(provider);
            Types.IdbItem restrictsItem = provider.Items[Criteria.DmrRestrictsItemNumber];
            Types.IdbField startupWorkgroupField = restrictsItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"];
            Types.IdbField startupZoneField = restrictsItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"];
            // A startup workgroup matching the hidden one is cleared, and its zone is cleared with
            // it.
            if (startupWorkgroupField.get_ValueString(currentMptNetwork) == workgroupName) {
                startupWorkgroupField.set_ValueString(currentMptNetwork, string.Empty);
                startupZoneField.set_ValueString(currentMptNetwork, string.Empty);
            }
            Types.IdbField homeWorkgroupField = restrictsItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"];
            Types.IdbField homeZoneField = restrictsItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"];
            // A home workgroup matching the hidden one is reset to the field defaults rather than
            // emptied.
            if (homeWorkgroupField.get_ValueString(currentMptNetwork) == workgroupName) {
                homeWorkgroupField.set_ValueString(currentMptNetwork, homeWorkgroupField.DefaultValueString);
                homeZoneField.set_ValueString(currentMptNetwork, homeZoneField.DefaultValueString);
            }
        }

        /// <summary>
        /// Lazy query for a network's subscriptions whose group select is selectable or
        /// selectable-and-scan. It is evaluated again on each Count().
        /// </summary>
        private IEnumerable<int> GetSelectableSubscriptions(Types.Iprovider provider, int networkId) {
            var subscriptionsItem = provider.Items[Criteria.DmrSubscriptionsItemNumber];
            return subscriptionsItem.RecordNumbers.Where(record => subscriptionsItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(record) == networkId)
                                                    .Where(record => subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SELECTABLE ||
                                                                     subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SELECTABLE_AND_SCAN);
        }

        /// <summary>
        /// Checks, before subscribe-all is ticked, that no network in the trunked network map has
        /// more selectable subscriptions than the limit.
        /// </summary>
        public virtual bool ValidateSubscribeAllMenuItemChecked(Types.Itier tier) {
            var networkNumbersItem = tier.CurrentProvider.Items[Criteria.TrunkedNetworkMapItemNumber];
            foreach (int recordNumber in networkNumbersItem.RecordNumbers) {
                int networkId = networkNumbersItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);
                // The limit depends only on the global zone/workgroup flag, so it is the same for
                // every network in the loop.
                int limit = GetSubscribedGroupLimit(tier.CurrentProvider);
                var unSubscribedNonFallbackList = GetSelectableSubscriptions(tier.CurrentProvider, networkId);
                // For example, with the limit at 13, a network with 14 selectable subscriptions
                // blocks the tick and names the limit and network id.
                if (unSubscribedNonFallbackList.Count() > limit) {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotCheckSubscribeAllSinceThereAreTooManySelectableSubscriptions, MsgBoxStyle.Exclamation, limit.ToString(), networkId.ToString());
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Returns 15 when the zone/workgroup flag in record 1 of the restricts item is not 1, and
        /// 13 when it is.
        /// </summary>
        private int GetSubscribedGroupLimit(Types.Iprovider provider) {
            Types.IdbItem restricts = provider.Items[Criteria.RestrictsIemNumber];
            bool useZoneAndWorkgroups = restricts.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1;
            if (!useZoneAndWorkgroups) {
                return 15;
            }
            else {
                return 13;
            }
        }

        /// <summary>
        /// Runs the per-network count checks for every network id in the trunked network map and
        /// stops at the first failure.
        /// </summary>
        public virtual bool ValidateSubscriptionCountForAllNetworks(Types.Itier tier) {
            var networkNumbersItem = tier.CurrentProvider.Items[Criteria.TrunkedNetworkMapItemNumber];
            foreach (int recordNumber in networkNumbersItem.RecordNumbers) {
                int networkId = networkNumbersItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);
                if (!ValidateSubscriptionCountForNetwork(tier, networkId)) { return false; }
            }
            return true;
        }

        /// <summary>
        /// Same count checks for the current network only, using the id reported by the trunked
        /// networks helper.
        /// </summary>
        public bool ValidateSubscriptionCountForCurrentNetwork(Types.Itier tier) {
            int networkId = ((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(tier.CurrentProvider);
            return ValidateSubscriptionCountForNetwork(tier, networkId);
        }

        /// <summary>
        /// Three limits in turn: selectable count when subscribe-all is on,
        /// subscribed-and-selectable count in zone/workgroup mode, then per-scan-group counts. The
        /// first failure ends the check.
        /// </summary>
        public virtual bool ValidateSubscriptionCountForNetwork(Types.Itier tier, int networkId) {
            int limit = GetSubscribedGroupLimit(tier.CurrentProvider);
            var unSubscribedNonFallsbackList = GetSelectableSubscriptions(tier.CurrentProvider, networkId);
            // The subscribe-all state is taken from whether the menu item is reported enabled in
            // the trunked menu structure.
            bool subscribeAllMenuIsChecked = TierSupport.gobjLocalTier.MenuEdit.IsMenuItemEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, uichwm_menuActionId_t.UIM_MPT_MENU_SUBSCRIBEALL);
            if (subscribeAllMenuIsChecked && unSubscribedNonFallsbackList.Count() > limit) {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.MaximumOf_SelectableSubscriptionsWhenSubscribeAllMenuIsChecked, MsgBoxStyle.Exclamation, limit.ToString());
                return false;
            }
            // The zone/workgroup flag is read again here, from record 1 of the restricts item.
            Types.IdbItem restricts = tier.CurrentProvider.Items[Criteria.RestrictsIemNumber];
            bool useZoneAndWorkgroups = restricts.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1;
            if (useZoneAndWorkgroups) {
                var subscriptionsItem = tier.CurrentProvider.Items[Criteria.DmrSubscriptionsItemNumber];
                // Narrows the selectable subscriptions to those subscribed as SELECTED or
                // SELECTED_WITH_PRIORITY. For example, at limit 13, 14 such records fail.
                var subscriptionsWithFallback = unSubscribedNonFallsbackList.Where(record => subscriptionsItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(record) == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED ||
                                                                                             subscriptionsItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(record) == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_SELECTED_WITH_PRIORITY);
                if (subscriptionsWithFallback.Count() > limit) {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AMaximumOf_SubscribedAndSelectableSubscriptionsAllowedForNetwork_, MsgBoxStyle.Exclamation, limit.ToString(), networkId.ToString());
                    return false;
                }
            }
            // The scan group check runs last, and only when both earlier limits pass.
            if (!ValidateScanningSubcriptionsCount(tier, networkId)) { return false; }
            return true;
        }

        /// <summary>
        /// For each scan group number, counts the network's scan or selectable-and-scan
        /// subscriptions assigned to it, and fails when any count exceeds the limit.
        /// </summary>
        private bool ValidateScanningSubcriptionsCount(Types.Itier tier, int networkId) {
            var subscriptionsItem = tier.CurrentProvider.Items[Criteria.DmrSubscriptionsItemNumber];
            var scanningGroups = subscriptionsItem.RecordNumbers.Where(record => subscriptionsItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(record) == networkId)
                                                                .Where(record => subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SCAN ||
                                                                                 subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SELECTABLE_AND_SCAN);
            var scanGroupsItem = tier.CurrentProvider.Items[Criteria.DmrScanNumbersItemNumber];
            // Each scan group record is checked on its own, so one overfull group fails even when
            // the others are within the limit.
            foreach (int record in scanGroupsItem.RecordNumbers) {
                int scanGroupNumber = scanGroupsItem.Fields["DSDBM_MPT_GROUP_SCAN_VALUE"].get_ValueLong(record);
                // Subscriptions match when their scan group field equals the scan group value
                // exactly. For example, with limit 15, 16 subscriptions on group 3 fail.
                var recordsGreaterEqualScanValue = scanningGroups.Where(rec => subscriptionsItem.Fields["DSDBM_MPT_GROUP_SCAN_GROUP"].get_ValueLong(rec) == scanGroupNumber);
                int limit = GetSubscribedGroupLimit(tier.CurrentProvider);
                if (recordsGreaterEqualScanValue.Count() > limit) {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TooManySubscriptionsInScanGroup, MsgBoxStyle.Exclamation, limit.ToString(), networkId.ToString());
                    return false;
                }
            }
            return true;
        }
    }
}
