/*
 * Validates and corrects radio-unit settings stored in a provider's numbered item tables. It
 * covers call-limit values checked against MPT 1327 fleet ranges, group prefix and ident pairs,
 * group subscription states, and the number of subscriptions allowed per network and per scan
 * group. Each check reads fields by item number and field name. On the first failure it shows an
 * exclamation box through tier.Messenger and returns false; otherwise it returns true. Many checks
 * act only when the dialling scheme is Mpt1327Standard, looked up through the shared
 * TierSupport.gobjLocalTier object. Several methods also write corrected values back into the
 * tables.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using TierzSupport;
using Types;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using terminalManager;

using Garteno.Utilities;
using terminalManager.turbo;
using Garteno.XpaPublicInterface;
using Garteno.DataSchema.Torso;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using terminalManager.turbo.MatrixDataModel;

namespace Tiers.TxDmr
{
	/// <summary>
	/// Holds no fields of its own; all state is read from and written to the provider passed in or
	/// reached through the tier.
	/// </summary>
	public class RadioUnitId : Tiers.T8200.clsRadioUnitID
	{
		/// <summary>
		/// Reads the fleet number prefix of network record recordNumber from item 115. It then
		/// scans item 1157 for the first record whose inclusive PREFIX_START..PREFIX_STOP span
		/// holds that prefix, and returns that record's IND_LOW..IND_HIGH pair. For example, prefix
		/// 205 matches a record with start 200 and stop 210. If no record matches, it returns null.
		/// </summary>
		public Range<int> GetIndiviualRangeForNetwork(Iprovider provider, int recordNumber)
		{
			int fleetNumberPrefix = provider.Items[115].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(recordNumber);

			IdbItem mpt1327FleetItem = provider.Items[1157];
			// Records are numbered from 1, so the loop runs up to RecordCount inclusive. If spans
			// overlap, the earliest matching record wins.
			for (int i = 1; i <= mpt1327FleetItem.RecordCount; i++)
			{
				if (mpt1327FleetItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(i) <= fleetNumberPrefix && mpt1327FleetItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(i) >= fleetNumberPrefix)
				{
					int min = mpt1327FleetItem.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(i);
					int max = mpt1327FleetItem.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(i);
					return new Range<int>(min, max);
				}
			}
			return null;
		}

		public bool ValidateIndividualCallLimit(Itier tier, Itier delegateTier, string uiid, string otherUiid, int value, int recordNumber)
		{
			// The range is passed as a lambda, so the fleet lookup only runs if
			// ValidationCallLimit finds the MPT 1327 scheme.
			return ValidationCallLimit(tier, delegateTier, uiid, otherUiid, value, recordNumber, () => GetIndiviualRangeForNetwork(tier.CurrentProvider, recordNumber));
		}

		public bool ValidateGroupCallLimit(Itier tier, Itier delegateTier, string uiid, string otherUiid, int value, int recordNumber)
		{
			// Same flow as the individual check, but the range comes from the group range lookup
			// for the same network record.
			return ValidationCallLimit(tier, delegateTier, uiid, otherUiid, value, recordNumber, () => GetGroupRangeForNetwork(tier.CurrentProvider, recordNumber));
		}

		/// <summary>
		/// Runs two checks in order: the fleet range check under the MPT 1327 scheme, then the
		/// delegate tier's own validator for the field. A value of 0 skips both range tests but
		/// still reaches the delegate validator. Example: range 100..199 and value 250 gives a
		/// message naming the field label, 100, 199 and the prefix, and returns false.
		/// </summary>
		private bool ValidationCallLimit(Itier tier, Itier delegateTier, string uiid, string otherUiid, int value, int recordNumber, Func<Range<int>> getRange)
		{
			if (TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, recordNumber) == dsdbm_diallingScheme_t.Mpt1327Standard)
			{
				// The range comes from a delegate and is null when the fleet lookup finds no match.
				Range<int> range = getRange();
				// A nonzero value with no matching fleet cannot be placed in any range, so it is
				// rejected outright.
				if (value != 0 && range == null)
				{
					tier.Messenger.MsgBox(Resources.PrefixMustLieWithinAFleetRange, MsgBoxStyle.Exclamation);
					return false;
				}
				// Range cannot be null here when value is nonzero, because the branch above has
				// already returned. When value is 0, the && stops before Includes is called on a
				// null range.
				if (value != 0 && range.Includes(value) == false)
				{
					// The prefix is read again only to fill the message text.
					int fleetNumberPrefix = tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(recordNumber);
					tier.Messenger.MsgBox(string.Format(Resources.The_Tk0_MustLieWithinTheApplicableFleetRangeForTheSpecifiedPrefix, tier.Messenger.GetFieldLabel(uiid), range.Min, range.Max, fleetNumberPrefix), MsgBoxStyle.Exclamation);

					return false;
				}
			}

			// Boxed because ValidatingByUIID takes a ref object. Any change the validator makes to
			// val is not copied back into value.
			object val = value;
			if (delegateTier.Validator.ValidatingByUIID(uiid, ref val, recordNumber) == false)
			{
				return false;
			}

			return true;
		}

		/// <summary>
		/// Clamps the stored individual-call bounds in item 120 into the fleet range. Any
		/// out-of-range minimum becomes range.Min, and any out-of-range maximum becomes range.Max,
		/// whichever side they fall on. A stored 0 is left alone. Example: range 100..199, min 250
		/// and max 300 become 100 and 199. It returns true if either field was written, and false
		/// when no fleet matches.
		/// </summary>
		private bool UpdateRestrictCallIndividualRange(Iprovider provider, int networkRecordNumber)
		{
			Range<int> range = GetIndiviualRangeForNetwork(provider, networkRecordNumber);
			if (range == null)
			{
				return false;
			}

			IdbItem mptGroupsItem = provider.Items[120];
			bool rangeAdjusted = false;

			int currentMin = mptGroupsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"].get_ValueLong(networkRecordNumber);
			if (currentMin != 0 && range.Includes(currentMin) == false)
			{
				mptGroupsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"].set_ValueLong(networkRecordNumber, range.Min);
				rangeAdjusted = true;
			}

			int currentMax = mptGroupsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"].get_ValueLong(networkRecordNumber);
			if (currentMax != 0 && range.Includes(currentMax) == false)
			{
				mptGroupsItem.Fields["DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"].set_ValueLong(networkRecordNumber, range.Max);
				rangeAdjusted = true;
			}

			return rangeAdjusted;
		}

		/// <summary>
		/// Differs from the individual version in two ways. Nothing changes if either stored group
		/// bound is 0. A fleet group range of 0..0 clears both stored bounds to 0 and reports a
		/// change. Otherwise each bound outside the range is replaced by range.Min or range.Max, as
		/// for individual calls.
		/// </summary>
		private bool UpdateRestrictCallGroupRange(Iprovider provider, int networkRecordNumber)
		{
			Range<int> range = GetGroupRangeForNetwork(provider, networkRecordNumber);
			if (range == null)
			{
				return false;
			}

			IdbItem mptGroupsItem = provider.Items[120];
			int currentMin = mptGroupsItem.Fields["DSDBM_MPT_GROUP_CALL_MIN_UI"].get_ValueLong(networkRecordNumber);
			int currentMax = mptGroupsItem.Fields["DSDBM_MPT_GROUP_CALL_MAX_UI"].get_ValueLong(networkRecordNumber);

			if (currentMin == 0 || currentMax == 0)
			{
				return false;
			}

			// Both bounds were checked as nonzero above, so clearing them here always counts as an
			// adjustment.
			if (range.Min == 0 && range.Max == 0)
			{
				mptGroupsItem.Fields["DSDBM_MPT_GROUP_CALL_MIN_UI"].set_ValueLong(networkRecordNumber, 0);
				mptGroupsItem.Fields["DSDBM_MPT_GROUP_CALL_MAX_UI"].set_ValueLong(networkRecordNumber, 0);
				return true;
			}

			bool rangeAdjusted = false;

			if (range.Includes(currentMin) == false)
			{
				mptGroupsItem.Fields["DSDBM_MPT_GROUP_CALL_MIN_UI"].set_ValueLong(networkRecordNumber, range.Min);
				rangeAdjusted = true;
			}

			if (range.Includes(currentMax) == false)
			{
				mptGroupsItem.Fields["DSDBM_MPT_GROUP_CALL_MAX_UI"].set_ValueLong(networkRecordNumber, range.Max);
				rangeAdjusted = true;
			}

			return rangeAdjusted;
		}

		public void UpdateRestrictCallRanges(Itier tier)
		{
			// The current network's record number is stored in record 1 of item 1107.
			int networkRecordNumber = tier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

			if (TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, networkRecordNumber) != dsdbm_diallingScheme_t.Mpt1327Standard)
			{
				return;
			}

			// Both helpers are called before the result is tested, so the group range is still
			// clamped when the individual range already changed. The user then gets one combined
			// notice.
			bool indiviualRangeAdjusted = UpdateRestrictCallIndividualRange(tier.CurrentProvider, networkRecordNumber);
			bool groupRangeAdjusted = UpdateRestrictCallGroupRange(tier.CurrentProvider, networkRecordNumber);

			if (indiviualRangeAdjusted || groupRangeAdjusted)
			{
				tier.Messenger.MsgBox(Resources.RestrictCallRangesModified, MsgBoxStyle.Information);
			}
		}

		/// <summary>
		/// Checks every network whose dialling scheme field in item 115 equals Mpt1327Standard. For
		/// each network it takes the fleet id, finds the item 121 group records whose network id
		/// field equals that value, skips 0/0 entries, and asks FleetIdentity whether the prefix
		/// and ident fit the fleet item. The first misfit shows a message with the fleet id, prefix
		/// and ident, and returns false.
		/// </summary>
		public bool FinalValidateMpt1327GroupNumbers(Itier tier)
		{
			Iprovider provider = tier.CurrentProvider;

			int[] mptNetworkRecords = provider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].FindMatchesLong((int)dsdbm_diallingScheme_t.Mpt1327Standard);
			foreach (int networkRecord in mptNetworkRecords)
			{
				int fleetId = provider.Items[115].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(networkRecord);

				int[] mptGroupsRecords = provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].FindMatchesLong(fleetId);

				foreach (int groupRecord in mptGroupsRecords)
				{
					// The same item reference is fetched on every iteration. Only the field reads
					// depend on groupRecord.
					IdbItem groupsItem = provider.Items[121];
					int prefix = groupsItem.Fields["DSDBM_MPT_GROUP_PREFIX_UI"].get_ValueLong(groupRecord);
					int ident = groupsItem.Fields["DSDBM_MPT_GROUP_IDENT_UI"].get_ValueLong(groupRecord);

					if (IsAnUndefinedMpt1327GroupCall(prefix, ident))
					{
						continue;
					}

					if (TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.DSDBM_MPT1327_FLEET, fleetId, prefix, ident, false) == false)
					{
						tier.Messenger.MsgBox(string.Format(Resources.TrunkedNetwork_Tk0_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForGroup, fleetId, Environment.NewLine, prefix, ident), MsgBoxStyle.Exclamation);
						return false;
					}
				}
			}

			return true;
		}

		/// <summary>
		/// A prefix and ident of both 0 mark an unset group number, which every caller skips rather
		/// than rejects.
		/// </summary>
		private bool IsAnUndefinedMpt1327GroupCall(int prefix, int ident)
		{
			return ((prefix == 0) && (ident == 0));
		}

		/// <summary>
		/// Checks only the current network, read from item 1107 record 1, and returns true at once
		/// if that network's scheme is not MPT 1327. Every record of item 1221 is then checked
		/// against the fleet type item. Unlike the final check, the message shows the network
		/// record number.
		/// </summary>
		public bool FormValidateMpt1327GroupNumbers(Itier tier)
		{
			Iprovider provider = tier.CurrentProvider;

			int networkRecord = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			int fleetId = provider.Items[115].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(networkRecord);
			// The scheme is read from the DSDBM_MPT_DIALLING_SCHEME field through get_Field and
			// compared as an int to the enum value.
			bool isMpt1327Scheme = (int)dsdbm_diallingScheme_t.Mpt1327Standard == provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkRecord);
			if (isMpt1327Scheme == false)
			{
				return true;
			}

			IdbItem groupsItem = provider.Items[1221];
			for (int i = 1; i <= groupsItem.RecordCount; i++)
			{
				int prefix = groupsItem.Fields["DSDBM_MPT_GROUP_PREFIX_UI"].get_ValueLong(i);
				int ident = groupsItem.Fields["DSDBM_MPT_GROUP_IDENT_UI"].get_ValueLong(i);

				if (IsAnUndefinedMpt1327GroupCall(prefix, ident))
				{
					continue;
				}

				if (TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.DSDBM_MPT1327_FLEET_TYPE, fleetId, prefix, ident, false) == false)
				{
					tier.Messenger.MsgBox(string.Format(Resources.TrunkedNetwork_Tk0_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForGroup, networkRecord, Environment.NewLine, prefix, ident), MsgBoxStyle.Exclamation);
					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// The delegate validator runs first and may rewrite value through ref. If it fails, false
		/// is returned without a message from this method. A non-MPT scheme, or a 0/0 prefix and
		/// ident, then passes. Otherwise FleetIdentity is asked about the prefix alone, with -1
		/// passed for fleet id and ident. A prefix outside every fleet range shows the message and
		/// falls through to return false.
		/// </summary>
		public bool ValidateMpt1327GroupPrefix(Itier tier, Itier delegateTier, string uiid, object value, int recordNumber)
		{
			if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber))
			{
				if (TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider) != dsdbm_diallingScheme_t.Mpt1327Standard)
				{
					return true;
				}

				// Uses the value as left by the delegate validator. Convert.ToInt32 throws if that
				// object is not numeric.
				int groupPrefix = Convert.ToInt32(value);
				// The ident is the stored value of the record being edited, so a pair is judged
				// from the new prefix plus the existing ident.
				int groupIdent = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_IDENT_UI").get_ValueLong(recordNumber);

				if (IsAnUndefinedMpt1327GroupCall(groupPrefix, groupIdent))
				{
					return true;
				}
				if (TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.DSDBM_MPT1327_FLEET_TYPE, -1, groupPrefix, -1, true))
				{
					return true;
				}

				tier.Messenger.MsgBox(Resources.PrefixMustLieWithinAFleetRange, MsgBoxStyle.Exclamation);
			}

			return false;
		}

		public bool ValidateSubscribedState(Itier tier, int recordNumber, int newValue)
		{
			// The workgroup check runs only if the select-attribute check passes, so at most one
			// message is shown.
			if (ValidateSubscribedStateAgainstGroupSelectAttrubute(tier, recordNumber, newValue) == false)
			{
				return false;
			}

			return ValidateSubscribedAgainstWorkgroups(tier, recordNumber, newValue);
		}

		/// <summary>
		/// Both rules read the select attributes field of item 2010 for this record. A Permanent
		/// group may not become NotSubscribed. SubscribedWithPriority is refused when the same
		/// field, cast to dsdbm_groupSelect_t, is GroupWhenSelectedFromScanGroup.
		/// </summary>
		public bool ValidateSubscribedStateAgainstGroupSelectAttrubute(Itier tier, int recordNumber, int newValue)
		{
			IdbItem groupMembershipItem = tier.CurrentProvider.Items[2010];
			IdbField groupSelectAttributeField = groupMembershipItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];

			if (groupSelectAttributeField.get_ValueLong(recordNumber) == (int)dsdbm_groupSelectAttributes_t.Permanent && newValue == (int)dsdbm_mptGroupIsSubscribed_t.NotSubscribed)
			{
				tier.Messenger.MsgBox(Resources.SubscribedCannotBeUnsubscribedIfPermanent, MsgBoxStyle.Exclamation);
				return false;
			}

			if (newValue == (int)dsdbm_mptGroupIsSubscribed_t.SubscribedWithPriority)
			{
				dsdbm_groupSelect_t groupSelectAttribute = (dsdbm_groupSelect_t)groupSelectAttributeField.get_ValueLong(recordNumber);

				if (groupSelectAttribute == dsdbm_groupSelect_t.GroupWhenSelectedFromScanGroup)
				{
					tier.Messenger.MsgBox(Resources.SubscribedWithPriorityNotAllowedForScanGroups, MsgBoxStyle.Exclamation);
					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// For any state other than NotSubscribed, it requires at least one row in the virtual
		/// matrix assignment table that matches the subscription's zone and workgroup and has an
		/// element type allowed for the requested subscription type. If none matches, it shows the
		/// workgroup name and returns false. NotSubscribed always passes.
		/// </summary>
		public virtual bool ValidateSubscribedAgainstWorkgroups(Itier tier, int recordNumber, int newValue)
		{
			IdbItem groupMembershipItem = tier.CurrentProvider.Items[2010];
			if (newValue != (int)dsdbm_mptGroupIsSubscribed_t.NotSubscribed)
			{
				// The table's item number is not fixed. It is taken from
				// DmrAssignments.VirtualItemNumber.
				IdbItem virtualMatrixAssignmentTable =
					tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];

				IdbField virtualMatrixAssignmentZoneNameField =
					virtualMatrixAssignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
				IdbField matrixElementTypeField =
					virtualMatrixAssignmentTable.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
				IdbField matrixElementReplaceWorkgroupNameField =
					virtualMatrixAssignmentTable.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"];
				IdbField matrixAssignmentField =
					virtualMatrixAssignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
				IdbField virtualMatrixAssigmentWorkgroupNameField =
					virtualMatrixAssignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];

				string currentZone = TierSupport.gobjLocalTier.DmrZones
					.DimensionNameRowZero(tier.CurrentProvider);

				// A subscription whose zone equals the row-zero dimension name matches an
				// assignment in any zone. Any other zone must equal the assignment's zone name
				// exactly.
				Func<string, string, bool> isAssignmentInZone = (subscriptionZoneName, assignmentZoneName) =>
					subscriptionZoneName == currentZone || subscriptionZoneName == assignmentZoneName;

				// The workgroup compared against depends on two conditions. If the assignment's
				// replace-workgroup flag is True and the subscription zone is not the row-zero
				// zone, the assignment name is used. Otherwise the assignment's workgroup name is
				// used. Example: with replace set, a subscription in a named zone must match the
				// assignment name, not its workgroup name.
				Func<string, int, string, bool> isAssignmentInWorkgroup = (workgroupName, assignmentRecord, zone) =>
					workgroupName.Equals(
						(
							matrixElementReplaceWorkgroupNameField.get_ValueLong(assignmentRecord) == (int)dsdbm_tri_state_t.True
							&& zone != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider) ?
								matrixAssignmentField.get_ValueString(assignmentRecord)
							: virtualMatrixAssigmentWorkgroupNameField.get_ValueString(assignmentRecord)
						)
					);

				var subscriptionType = (dsdbm_mptGroupIsSubscribed_t)newValue;
				var zoneName = groupMembershipItem.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"].get_ValueString(recordNumber);
				var subscriptionWorkgroupName = groupMembershipItem.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"].get_ValueString(recordNumber);

				// The query is deferred and runs once, at Count below. For each record, all three
				// conditions are evaluated in order, and
				// AssignmentTypesAllowedForZoneSubscriptions is called again each time.
				var validAssignments = from assignmentRecord in virtualMatrixAssignmentTable.RecordNumbers
				                       where isAssignmentInZone(zoneName, virtualMatrixAssignmentZoneNameField.get_ValueString(assignmentRecord))
				                       where isAssignmentInWorkgroup(subscriptionWorkgroupName, assignmentRecord, zoneName)
				                       where TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForZoneSubscriptions(subscriptionType)
				                           .Contains((uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(assignmentRecord))
				                       select assignmentRecord;

				if (validAssignments.Count() == 0)
				{
					// The workgroup name is passed to MsgBox as the argument for the message's
					// placeholder.
					tier.Messenger.MsgBox(Resources.YouCanNotSelectSubscribedBecauseWorkgroup_Tk0_HasNoGroupAssignments, MsgBoxStyle.Exclamation, subscriptionWorkgroupName);
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Returns true only when the zone-workgroup flag in record 1 of item 148 equals 1 and the
		/// user-group-edit field of record recordNr in item 120 is enabled.
		/// </summary>
		public bool GetSubscribeNewEntriesEnabledState(Iprovider provider, int recordNr)
		{
			IdbItem mptDGroupsItem = provider.Items[120];
			IdbItem mptDSystemParameters = provider.Items[148];

			return mptDSystemParameters.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1 && mptDGroupsItem.Fields["DSDBM_MPT_USER_GROUP_EDIT"].get_ValueLong(recordNr) == (int)dsdbm_enable_t.enabled;
		}

		/// <summary>
		/// The record just added is taken to be the last one, so its number equals RecordCount. Its
		/// scan group name is set to the first scan-group combo entry. First throws if the combo
		/// list is empty.
		/// </summary>
		public bool PostAddProcessingGroupMembership(Iprovider provider)
		{
			IdbItem groupMembershipItem = provider.Items[1221];
			int recordNumber = groupMembershipItem.RecordCount;

			groupMembershipItem.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"]
				.set_ValueString(recordNumber, TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetScanGroupComboItems(provider).First());

			// refresh not required

			return false;
		}

		/// <summary>
		/// Reduces the select attribute of item 2010 to a Permanent flag before passing it on with
		/// the new value.
		/// </summary>
		public virtual bool ValidateChangeGroupSubscriptionState(Itier tier, int recordNr, int newValue)
		{
			IdbField selectAttributeField =
				tier.CurrentProvider.Items[2010].Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];
			return ValidateChangeSubscriptionState(tier, recordNr, selectAttributeField.get_ValueLong(recordNr) == (int)dsdbm_groupSelectAttributes_t.Permanent, newValue);
		}

		/// <summary>
		/// NotSubscribed and Subscribed pass at once, so any other value, such as
		/// SubscribedWithPriority, goes through the single-priority handling. Existing priority
		/// holders are gathered from zone subscriptions in item 2010 and from the startup and home
		/// group fields of the current network in item 120. If any exist, the user confirms with
		/// Yes/No. On Yes, each holder is lowered to Subscribed, which leaves room for the new
		/// priority value set by the caller.
		/// </summary>
		public bool ValidateChangeSubscriptionState(Itier tier, int recordNumber, bool groupIsPermanent, int newValue)
		{
			if (newValue == (int)dsdbm_mptGroupIsSubscribed_t.NotSubscribed || newValue == (int)dsdbm_mptGroupIsSubscribed_t.Subscribed)
			{
				return true;
			}

			int networkRecordNr = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkRecordNumber(tier.CurrentProvider);

			IdbItem zoneSubscriptions = tier.CurrentProvider.Items[2010];
			// A deferred query, so it is evaluated again at each Any and at the foreach below.
			var priorityZoneSubscriptions = from subscriptionRecord in zoneSubscriptions.RecordNumbers
				where zoneSubscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(subscriptionRecord) == (int)dsdbm_mptGroupIsSubscribed_t.SubscribedWithPriority
				select subscriptionRecord;

			IdbItem mptDGroupsItem = tier.CurrentProvider.Items[120];
			bool hasPriorityStartupGroup = mptDGroupsItem.Fields["DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED"].get_ValueLong(networkRecordNr) == (int)dsdbm_mptGroupIsSubscribed_t.SubscribedWithPriority;
			bool hasPriorityHomeGroup = mptDGroupsItem.Fields["DSDBM_DMR_HOME_GROUP_SUBSCRIBED"].get_ValueLong(networkRecordNr) == (int)dsdbm_mptGroupIsSubscribed_t.SubscribedWithPriority;

			// With no existing priority holder, no prompt is shown and nothing is changed.
			if (priorityZoneSubscriptions.Any() || hasPriorityStartupGroup || hasPriorityHomeGroup)
			{
				MsgBoxResult result = tier.Messenger.MsgBox(Resources.OnlyOnePriorityGroupOrUserGroupPriorityAllowed, MsgBoxStyle.YesNo | MsgBoxStyle.Information);

				// Answering No returns false before any field is written, so the existing priority
				// setting stays as it was.
				if (result == MsgBoxResult.No)
				{
					return false;
				}
			}

			// All groups are no longer defined as having priority
			if (priorityZoneSubscriptions.Any())
			{
				foreach (int subscriptionRecord in priorityZoneSubscriptions)
				{
					zoneSubscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].set_ValueLong(subscriptionRecord, (int)dsdbm_mptGroupIsSubscribed_t.Subscribed);
				}
			}

			// Set the "User Group with Priority" to only subscribed.
			if (hasPriorityStartupGroup)
			{
				mptDGroupsItem.Fields["DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED"].set_ValueLong(networkRecordNr, (int)dsdbm_mptGroupIsSubscribed_t.Subscribed);
			}

			if (hasPriorityHomeGroup)
			{
				mptDGroupsItem.Fields["DSDBM_DMR_HOME_GROUP_SUBSCRIBED"].set_ValueLong(networkRecordNr, (int)dsdbm_mptGroupIsSubscribed_t.Subscribed);
			}

			return true;
		}

		public virtual bool ShouldGroupSelectBeEnabled(Iprovider provider, int recordNumber)
		{
			// Returns true only for the two select modes that involve a scan,
			// GroupWhenSelectedManuallyOrScan and GroupWhenSelectedFromScanGroup.
			IdbItem mptDGroupsItem = provider.Items[1221];
			var selectField = mptDGroupsItem.Fields["DSDBM_MPT_GROUP_SELECT"];
			var select = (dsdbm_groupSelect_t)selectField.get_ValueLong(recordNumber);

			return select == dsdbm_groupSelect_t.GroupWhenSelectedManuallyOrScan ||
			       select == dsdbm_groupSelect_t.GroupWhenSelectedFromScanGroup;
		}

		/// <summary>
		/// Keeps the rule that scan-group selection and SubscribedWithPriority do not coexist. When
		/// the attribute now holds GroupWhenSelectedFromScanGroup while the record has priority,
		/// the record is set to NotSubscribed rather than Subscribed.
		/// </summary>
		public void UpdateSubscribedStateWhenGroupSelectAttrubutesChanged(Itier tier, int recordNumber)
		{
			IdbItem groupMembershipItem = tier.CurrentProvider.Items[2010];
			IdbField groupSelectAttributes = groupMembershipItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];
			IdbField subscribedField = groupMembershipItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"];

			if (groupSelectAttributes.get_ValueLong(recordNumber) == (int)dsdbm_groupSelect_t.GroupWhenSelectedFromScanGroup &&
				subscribedField.get_ValueLong(recordNumber) == (int)dsdbm_mptGroupIsSubscribed_t.SubscribedWithPriority)
			{
				subscribedField.set_ValueLong(recordNumber, (int)dsdbm_mptGroupIsSubscribed_t.NotSubscribed);
			}
		}

		//
		// Function to reset contexts of zone and fixed workgroup items.
		//
		public void OnWorkgroupHiddenChanged(Iprovider provider, int recordNumber)
		{
			// Acts only when the workgroup's hidden field in item 2007 is nonzero. A shown
			// workgroup changes nothing.
			IdbItem workgroupsTable =
				provider.Items[2007];
			if (workgroupsTable.Fields["DSDBM_WORKGROUP_HIDDEN"]
				.get_ValueLong(recordNumber) == 0)
				return;

			string workgroupName =
				workgroupsTable.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"]
				.get_ValueString(recordNumber);
			int networkRecordNr =
				TierSupport.gobjLocalTier.TrunkedNetworks
					.GetCurrentNetworkRecordNumber(provider);
			IdbItem startUpContextTable = provider.Items[120];
			IdbField startUpWorkgroupNameField =
				startUpContextTable.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"];
			IdbField startUpZoneNameField =
				startUpContextTable.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"];
			// If the hidden workgroup is the current network's startup workgroup, the startup
			// workgroup and zone names are both cleared to empty strings.
			if (startUpWorkgroupNameField
				.get_ValueString(networkRecordNr) == workgroupName)
			{
				startUpWorkgroupNameField.set_ValueString(networkRecordNr, "");
				startUpZoneNameField.set_ValueString(networkRecordNr, "");
			}
			IdbField homeWorkgroupNameField =
				startUpContextTable.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"];
			IdbField homeZoneNameField =
				startUpContextTable.Fields["DSDBM_DMR_HOME_ZONE_NAME"];
			// The home workgroup is handled differently: its workgroup and zone names return to
			// the fields' default strings instead of being emptied.
			if (homeWorkgroupNameField
				.get_ValueString(networkRecordNr) == workgroupName)
			{
				homeWorkgroupNameField.set_ValueString(networkRecordNr,
					homeWorkgroupNameField.DefaultValueString);
				homeZoneNameField.set_ValueString(networkRecordNr,
					homeZoneNameField.DefaultValueString);
			}
		}

		/// <summary>
		/// Returns a deferred query over item 121: records of the given network whose select mode
		/// is GroupWhenSelectedManually or GroupWhenSelectedManuallyOrScan. The OR sits inside the
		/// second where clause, so the network filter applies to both modes.
		/// </summary>
		private IEnumerable<int> GetSelectableSubscriptions(Iprovider provider, int networkId)
		{
			IdbItem subscriptionsItem = provider.Items[121];

			return from record in subscriptionsItem.RecordNumbers
				where subscriptionsItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(record) == networkId
					where subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.GroupWhenSelectedManually ||
						  subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.GroupWhenSelectedManuallyOrScan
					select record;
		}

		/// <summary>
		/// Checks every network record in item 106 by its tracker id. It fails on the first network
		/// whose count of manually selectable subscriptions exceeds the limit. Example: with zone
		/// workgroups on, the limit is 13, so 14 selectable subscriptions fail, and the message
		/// shows the limit and the network id.
		/// </summary>
		public virtual bool ValidateSubscribeAllMenuItemChecked(Itier tier)
		{
			IdbItem dmrNetworkItem = tier.CurrentProvider.Items[106];

			foreach (int networkItemRecord in dmrNetworkItem.RecordNumbers)
			{
				var networkId = dmrNetworkItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkItemRecord);

				int limit = GetSubscribedGroupLimit(tier.CurrentProvider);

				var selectedCount = GetSelectableSubscriptions(tier.CurrentProvider, networkId);

				if (selectedCount.Count() > limit)
				{
					tier.Messenger.MsgBox(Resources.CannotCheckSubscribeAllSinceThereAreTooManySelectableSubscriptions, MsgBoxStyle.Exclamation, limit.ToString(), networkId.ToString());
					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// The limit depends only on the zone-workgroup flag in record 1 of item 148: 15 when it is
		/// off, and 15 - 2 = 13 when it is on.
		/// </summary>
		private int GetSubscribedGroupLimit(Iprovider provider)
		{
			IdbItem mptDSystemParameters = provider.Items[148];
			var useZoneWorkgroups = mptDSystemParameters.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == (int)dsdbm_enable_t.enabled;

			if (useZoneWorkgroups == false)
			{
				return 15;
			}

			return 15 - 2; // Take out 2 for priority startup and priority home group which should be first in the lists
		}

		/// <summary>
		/// Stops at the first network that fails, so later networks are not checked and only one
		/// message is shown.
		/// </summary>
		public virtual bool ValidateSubscriptionCountForAllNetworks(Itier tier)
		{
			IdbItem dmrNetworkItem = tier.CurrentProvider.Items[106];

			foreach (int networkItemRecord in dmrNetworkItem.RecordNumbers)
			{
				var networkId = dmrNetworkItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkItemRecord);

				if (ValidateSubscriptionCountForNetwork(tier, networkId) == false)
				{
					return false;
				}
			}

			return true;
		}

		public bool ValidateSubscriptionCountForCurrentNetwork(Itier tier)
		{
			// Passes the current network id, not a record number, because
			// ValidateSubscriptionCountForNetwork compares it with the subscriptions' network id
			// field.
			int networkRecordNr = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider);
			return ValidateSubscriptionCountForNetwork(tier, networkRecordNr);
		}

		/// <summary>
		/// Runs three checks in order and stops at the first failure. First, if the Subscribe All
		/// menu item is enabled, selectable subscriptions may not exceed the limit. Second, if zone
		/// workgroups are on, selectable subscriptions that are Subscribed or
		/// SubscribedWithPriority may not exceed it. Third, each scan group is checked. Example: 13
		/// selectable with zone workgroups on passes the first check at limit 13.
		/// </summary>
		public virtual bool ValidateSubscriptionCountForNetwork(Itier tier, int networkId)
		{
			var limit = GetSubscribedGroupLimit(tier.CurrentProvider);
			var selectableSubscriptions = GetSelectableSubscriptions(tier.CurrentProvider, networkId);

			var subscribeAllMenuItemChecked = TierSupport.gobjLocalTier.Menu
				.IsMenuItemEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_GROUP_PMENU, uichwm_menuActionId_t.SubscribeAll);

			if (subscribeAllMenuItemChecked && selectableSubscriptions.Count() > limit)
			{
				tier.Messenger.MsgBox(Resources.MaximumOf_SelectableSubscriptionsWhenSubscribeAllMenuIsChecked, MsgBoxStyle.Exclamation, limit.ToString());
				return false;
			}

			IdbItem mptDSystemParameters = tier.CurrentProvider.Items[148];
			bool useZoneWorkgroups = mptDSystemParameters.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == (int)dsdbm_enable_t.enabled;

			if (useZoneWorkgroups)
			{
				IdbItem subscriptionsItem = tier.CurrentProvider.Items[121];

				// Filters the selectable set, so only subscriptions that can be picked manually
				// are counted. Scan-only records are counted in the scan group check instead.
				var subscriptions = from record in selectableSubscriptions
									where subscriptionsItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(record) == (int)dsdbm_mptGroupIsSubscribed_t.Subscribed ||
									subscriptionsItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(record) == (int)dsdbm_mptGroupIsSubscribed_t.SubscribedWithPriority
									select record;

				if (subscriptions.Count() > limit)
				{
					tier.Messenger.MsgBox(Resources.AMaximumOf_SubscribedAndSelectableSubscriptionsAllowedForNetwork_, MsgBoxStyle.Exclamation, limit.ToString(), networkId.ToString());
					return false;
				}
			}

			if (!ValidateScanningSubcriptionsCount(tier, networkId))
			{
				return false;
			}

			return true;
		}

		/// <summary>
		/// Counts, for each scan group record in item 136, this network's subscriptions that can be
		/// selected by scan (scan-group mode or manual-or-scan) and whose scan group field equals
		/// that group's scan value. If any group holds more than the limit, a message with the
		/// limit and network id is shown and false is returned.
		/// </summary>
		private bool ValidateScanningSubcriptionsCount(Itier tier, int networkId)
		{
			IdbItem subscriptionsItem = tier.CurrentProvider.Items[121];
			IdbItem scanGroupsTable = tier.CurrentProvider.Items[136];

			// Deferred, so this filter is re-run inside each scan group's count.
			var networkGroupsSelectableOnScan = from record in subscriptionsItem.RecordNumbers
												where subscriptionsItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(record) == networkId
												where subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.GroupWhenSelectedFromScanGroup ||
												subscriptionsItem.Fields["DSDBM_MPT_GROUP_SELECT"].get_ValueLong(record) == (int)dsdbm_groupSelect_t.GroupWhenSelectedManuallyOrScan
												select record;

			foreach (int scanGroupRecord in scanGroupsTable.RecordNumbers)
			{
				int scanGroupNumber = scanGroupsTable.Fields["DSDBM_MPT_GROUP_SCAN_VALUE"].get_ValueLong(scanGroupRecord);

				var subscriptionsInGroup = from record in networkGroupsSelectableOnScan
										   where subscriptionsItem.Fields["DSDBM_MPT_GROUP_SCAN_GROUP"].get_ValueLong(record) == scanGroupNumber
										   select record;

				int limit = GetSubscribedGroupLimit(tier.CurrentProvider);

				if (subscriptionsInGroup.Count() > limit)
				{
					tier.Messenger.MsgBox(Resources.TooManySubscriptionsInScanGroup, MsgBoxStyle.Exclamation, limit.ToString(), networkId.ToString());
					return false;
				}
			}

			return true;
		}

		public virtual void ResetAliasFieldsOnNetworkTypeChangedToMpt(Iprovider provider, int recordNumber)
		{
			// Acts only when the current network type is Conventional. Any other type leaves the
			// radio unit row unchanged.
			dsdbm_dmrNetworkType_t networkType = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkType(provider);

			if (networkType == dsdbm_dmrNetworkType_t.dsdbm_dmrType_Conventional)
			{
				// If we previously had a value then we need to reset to an empty value
				// because the fields are no longer available
				DSDBM_MPT_D_RU_RADIO_UNITRow row = provider.Torso().DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber];
				// Writes through the typed row at index recordNumber, clearing the alias text and
				// turning off user configuration together.
				row.DSDBM_MPT_ALIAS = "";
				row.DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE = dsdbm_enable_t.disabled;
			}
		}
	}
}
