/*
 * Manages the records of the assignment table, provider item 2005, and keeps its lookup tables in
 * step with them. When a prefix, ident or dial string is entered, a matching row is added to item
 * 173 or 172 if none is found. Choosing an assignment name copies that named assignment's values
 * into the record. Saving a record pushes its values to other records with the same name, but only
 * after a Yes/No prompt. Combo lists for zones, channels, scan groups, prefixes, idents and dial
 * strings come from other provider items. Private lookups turn the conventional or cross-mapping
 * fields of an item 171 row into a record number elsewhere, and throw ApplicationException when
 * nothing matches.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using Garteno.DataSchema;
using Garteno.Utilities;
using Microsoft.VisualBasic;

namespace Tiers.TxDmr
{
    #region Matrix

    /// <summary>   The Matrix. </summary>
    public partial class Matrix
    {

        #region Private methods

        /// <summary>   Gets conventional channel record number. </summary>
        ///
        /// <exception cref="ApplicationException"> Thrown when an application error condition occurs. </exception>
        ///
        /// <param name="provider">         The provider. </param>
        /// <param name="indexInVirtual">   Index of the record in the virtual matrix assignment table. </param>
        ///
        /// <returns>   The conventional channel record number. </returns>
        private int GetConventionalChannelRecordNumber(Iprovider provider, int indexInVirtual)
		{
			// Reads the zone and the channel number from the item 171 row at indexInVirtual. Both
			// values must match together, as integers, against the zone id and channel number
			// columns of item 7.
			var zoneId = provider.Items[171]
				.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].ValueLong[indexInVirtual];

			var channelNumber = provider.Items[171]
				.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].ValueLong[indexInVirtual];

			var tpz9509ChannelItem = provider.Items[7];

			int tpz9509ChannelRecordNumber = tpz9509ChannelItem.FindMatch(new[] {"DSDBM_CIB_ZONE_ID", "DSDBM_CIB_CHANNEL_NUMBER"}, new object[] { zoneId, channelNumber }, MatchType.Integer);

			// FindMatch results below 1 count as no match, since record numbers here start at 1.
			// The record the assignment pointed to is reported as no longer existing.
			if (tpz9509ChannelRecordNumber < 1)
			{
				throw new ApplicationException(TerminalSupportSoftwareResources.Properties.Resources.ConventionalChannelNoLongerExists);
			}

			return tpz9509ChannelRecordNumber;
		}

        /// <summary>   Gets conventional group record number. </summary>
        ///
        /// <exception cref="ApplicationException"> Thrown when an application error condition occurs. </exception>
        ///
        /// <param name="provider">         The provider. </param>
        /// <param name="indexInVirtual">   Index of the record in the virtual matrix assignment table. </param>
        ///
        /// <returns>   The conventional group record number. </returns>
        private int GetConventionalGroupRecordNumber(Iprovider provider, int indexInVirtual)
		{
			// Works like the channel lookup, but matches the zone and the group number against the
			// ZoneID and group number columns of item 1016. That is the same item used to build
			// the scan group combo list.
			var zoneId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].ValueLong[indexInVirtual];

			var scanGroupNumber = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].ValueLong[indexInVirtual];

			var xpcCommunicationsForScanChannelListItem = provider.Items[1016];

			int XPCRecordNumber = xpcCommunicationsForScanChannelListItem.FindMatch(new string[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" }, new object[] { zoneId, scanGroupNumber }, MatchType.Integer);

			if (XPCRecordNumber < 1)
			{
				throw new ApplicationException(TerminalSupportSoftwareResources.Properties.Resources.ConventionalGroupNoLongerExists);
			}

			return XPCRecordNumber;
		}

        /// <summary>   Gets cross network mapping record number. </summary>
        ///
        /// <exception cref="ApplicationException"> Thrown when an application error condition occurs. </exception>
        ///
        /// <param name="provider">         The provider. </param>
        /// <param name="indexInVirtual">   Index of the record in the virtual matrix assignment table. </param>
        ///
        /// <returns>   The cross network mapping record number. </returns>
        private int GetCrossNetworkMappingRecordNumber(Iprovider provider, int indexInVirtual)
		{
			// One is subtracted from the stored cross-mapping network before matching. A stored
			// value of 3 matches a row whose DSDBM_MATRIX_NETWORK_ID is 2.
			var networkId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].ValueLong[indexInVirtual] - 1;

			var workgroupName = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].ValueString[indexInVirtual];

			var zoneName = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].ValueString[indexInVirtual];

			var matrixAssignmentItem = provider.Items[171];

			// Searches item 171 itself for the row whose network id, workgroup name and zone name
			// all equal the three cross-mapping values read above.
			int matrixAssignmentRecordNumber = matrixAssignmentItem.FindMatch(
				new[] { "DSDBM_MATRIX_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME" },
				new object[] { networkId, workgroupName, zoneName }, MatchType.Integer);

			if (matrixAssignmentRecordNumber < 1)
			{
				throw new ApplicationException(TerminalSupportSoftwareResources.Properties.Resources.AssignmentFromAnotherNetowkrNoLongerExists);
			}

			return matrixAssignmentRecordNumber;
		}
		#endregion

		#region IDSDBM_MATRIX_ZONES_NAME ITXIDSDBM_MATRIX_ZONES_NAME

		/// <summary>
		/// Fills a new zone record in item 2006 with the next default zone name and the current
		/// trunked network id.
		/// </summary>
		public void PostInsertProcessingNewZone(Iprovider provider, int newZoneRecordNumber)
		{
			var matrixZoneItem = provider.Items[2006];
			matrixZoneItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[newZoneRecordNumber] = GetNextDimensionalMemberDefaultName(provider, MatrixDimension.ZONE);
			matrixZoneItem.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"].ValueLong[newZoneRecordNumber] = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
		}
		#endregion

		#region TXIDSDBM_WORKGROUPS

		/// <summary>
		/// Fills a new workgroup record in item 2007 with the next default workgroup name and the
		/// current trunked network id.
		/// </summary>
		public void PostInsertProcessingNewWorkgroup(Iprovider provider, int newWorkgroupRecordNumber)
		{
			var workgroupItem = provider.Items[2007];
			workgroupItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[newWorkgroupRecordNumber] = GetNextDimensionalMemberDefaultName(provider, MatrixDimension.WORKGROUP);
			workgroupItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].ValueLong[newWorkgroupRecordNumber] = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
		}
		#endregion

		/// <summary>
		/// Rebuilds assignmentNames as an empty entry followed by the names in item 2005 that no
		/// record in the same zone as newAssignmentRecordNumber uses. Example: the record is in
		/// zone Z1, and the records are A in Z1, B in Z2, A in Z2 and C in Z2. Only A is used in
		/// Z1, so the list becomes "", B, C. Except also drops duplicate names.
		/// </summary>
		public void GetWorkgroupAssignmentNamesForCurrentNetwork(Iprovider provider, List<string> assignmentNames, int newAssignmentRecordNumber)
		{
			assignmentNames.Clear();
			// The empty first entry is the empty name that OnAssignmentNameSelected handles by
			// skipping the copy and switching the replace-workgroup flag off.
			assignmentNames.Add(string.Empty);

			IdbItem matrixAssignmentItem = provider.Items[2005];

			string zoneName = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].ValueString[newAssignmentRecordNumber];

			var existingAssignmentNames = matrixAssignmentItem.RecordNumbers.Select(recordNumber => matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].ValueString[recordNumber]);
			// Built with ToArray so that it is complete before the deferred query above is run by
			// AddRange.
			var sameZoneExistingAssignmentNames = matrixAssignmentItem.RecordNumbers.Where(recordNumber => matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].ValueString[recordNumber] == zoneName).Select(recordNumber => matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].ValueString[recordNumber]).ToArray();
			assignmentNames.AddRange(existingAssignmentNames.Except(sameZoneExistingAssignmentNames));
		}

		#region OnAssignmentNameSelected

		/// <summary>
		/// Returns false when the validator rejects the trimmed name or when copying the named
		/// assignment fails. Otherwise it updates subscription workgroup names and returns true.
		/// </summary>
		public bool OnAssignmentNameSelected(Itier tier, int recordNumber, string name)
		{
			var assignmentTable = tier.CurrentProvider.Items[2005];

			name = name.Trim();

			if (!TierSupport.gobjLocalTier.DmrAssignments.IsAssignmentNameValid(tier, name, recordNumber))
			{
				return false;
			}

			int assignmentWithSameNameRecordNumber = assignmentTable.FindMatch("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", name, MatchType.Text);
			// The old name and the old replace flag are read before CopyAssignment runs, because
			// the copy overwrites both fields.
			string oldTemplateName = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].ValueString[recordNumber];
			dsdbm_enable_t oldReplaceWorkgroupName = (dsdbm_enable_t)assignmentTable.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].ValueLong[recordNumber];

			// A non-empty name already held by a record makes this record copy that record's
			// values. If the match is this record itself, CopyAssignment returns true without
			// writing.
			if (assignmentWithSameNameRecordNumber > 0 && !string.IsNullOrEmpty(name))
			{
				// Passing true makes the name field be written directly, without the validator,
				// while every other field is still validated.
				if (!CopyAssignment(tier, assignmentTable, assignmentWithSameNameRecordNumber, recordNumber, true))
				{
					return false;
				}
			}

			// Read again after the copy, because the copy may have replaced the flag with the
			// source record's value.
			dsdbm_enable_t replaceWorkgroupName = (dsdbm_enable_t)assignmentTable.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].ValueLong[recordNumber];

			// An empty name cannot keep the replace flag on, so the flag is switched off and
			// written back to the record.
			if (string.IsNullOrEmpty(name) && replaceWorkgroupName == dsdbm_enable_t.VALUE_ON)
			{
				replaceWorkgroupName = dsdbm_enable_t.VALUE_OFF;
				assignmentTable.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].ValueLong[recordNumber] = (int)replaceWorkgroupName;
			}

			string zoneName = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].ValueString[recordNumber];
			string oldWorkgroupName = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].ValueString[recordNumber];
			// Example: the old name is T1 with the old flag on, the workgroup is W, and T2 is
			// chosen with its copied flag on. The template name becomes T2 and the workgroup name
			// T1. With both flags off, both are W.
			string newTemplateName = replaceWorkgroupName == dsdbm_enable_t.VALUE_ON ? name : oldWorkgroupName;
			string newWorkgroupName = oldReplaceWorkgroupName == dsdbm_enable_t.VALUE_ON ? oldTemplateName : oldWorkgroupName;

			TierSupport.gobjLocalTier.DmrWorkgroups.UpdateSubscriptionWorkgroupNames(tier.CurrentProvider, zoneName, newWorkgroupName, newTemplateName);

			return true;
		}
		#endregion

		#region CopyAssignmentToAssignmentsWithMatchingName

		/// <summary>
		/// Pushes the updated record's values to every other record with the same assignment name
		/// whose values differ. It asks the user first, and returns false if the user declines or a
		/// copy fails.
		/// </summary>
		public bool CopyAssignmentToRecordsWithMatchingName(Itier tier, int updatedRecordNumber)
		{
			var assignmentTable = tier.CurrentProvider.Items[2005];
			string assignmentName = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].ValueString[updatedRecordNumber];
			if (string.IsNullOrEmpty(assignmentName))
			{
				// Records with an empty name are never linked to others, so there is nothing to
				// propagate.
				return true;
			}
			IdbField assignmentNameField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
			IdbField zoneNameField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
			IdbField workgroupNameField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
			IdbField replaceWorkgroupNameField = assignmentTable.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"];
			IdbField elementTypeField = assignmentTable.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
			IdbField prefixField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
			IdbField identField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
			IdbField dialStringField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"];
			IdbField conventionalZoneField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];
			IdbField conventionalChannelOrGroupField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"];
			IdbField crossMappingNetworkField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"];
			IdbField crossMappingWorkgroupField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"];
			IdbField crossMappingZoneField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"];
			IdbField mpt1343NumberField = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];

			// The query is deferred and is run again by Any and by each loop. Zone and workgroup
			// names are not compared, because CopyAssignment does not copy them. Records that
			// already hold identical values are skipped.
			IEnumerable<int> assignmentsWithMatchingName = assignmentTable.RecordNumbers.Where(record => record != updatedRecordNumber &&
				assignmentNameField.ValueString[record] == assignmentName &&
				(replaceWorkgroupNameField.ValueLong[record] != replaceWorkgroupNameField.ValueLong[updatedRecordNumber] ||
				elementTypeField.ValueLong[record] != elementTypeField.ValueLong[updatedRecordNumber] ||
				prefixField.ValueLong[record] != prefixField.ValueLong[updatedRecordNumber] ||
				identField.ValueLong[record] != identField.ValueLong[updatedRecordNumber] ||
				dialStringField.ValueString[record] != dialStringField.ValueString[updatedRecordNumber] ||
				conventionalZoneField.ValueLong[record] != conventionalZoneField.ValueLong[updatedRecordNumber] ||
				conventionalChannelOrGroupField.ValueLong[record] != conventionalChannelOrGroupField.ValueLong[updatedRecordNumber] ||
				crossMappingNetworkField.ValueLong[record] != crossMappingNetworkField.ValueLong[updatedRecordNumber] ||
				crossMappingZoneField.ValueString[record] != crossMappingZoneField.ValueString[updatedRecordNumber] ||
				crossMappingWorkgroupField.ValueString[record] != crossMappingWorkgroupField.ValueString[updatedRecordNumber] ||
				mpt1343NumberField.ValueLong[record] != mpt1343NumberField.ValueLong[updatedRecordNumber]));

			if (assignmentsWithMatchingName.Any())
			{
				// Collects a zone and workgroup label for each record about to change, to be shown
				// in the list after the copies.
				var updatedAssignmentsNames = new List<string>();

				foreach (int recordNumber in assignmentsWithMatchingName)
				{
					string zoneName = zoneNameField.ValueString[recordNumber];
					string workgroupName = assignmentTable.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].ValueString[recordNumber];

					updatedAssignmentsNames.Add(string.Format(TerminalSupportSoftwareResources.Properties.Resources.AssignmentForZone_Tk0_AndWorkgroup_Tk1_, zoneName, workgroupName));
				}

				string message = string.Format(TerminalSupportSoftwareResources.Properties.Resources.UpdatingThisAssignmentWillAlsoUpdateOtherAssignments_Tk0_DoYouWishToContinue, Environment.NewLine);
				MsgBoxResult msgResult = tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[0]);

				// Answering No leaves every record unchanged.
				if (msgResult == MsgBoxResult.No)
				{
					return false;
				}

				foreach (int recordNumber in assignmentsWithMatchingName)
				{
					// Stops at the first record whose copy fails. Records copied before it keep
					// their new values, and no list is shown.
					if (!CopyAssignment(tier, assignmentTable, updatedRecordNumber, recordNumber))
					{
						return false;
					}
				}

				string zone = zoneNameField.ValueString[updatedRecordNumber];
				string workgroup = workgroupNameField.ValueString[updatedRecordNumber];

				message = string.Format(TerminalSupportSoftwareResources.Properties.Resources.UpdatingAssignmentForZone_Tk0_AndWorkgroup_Tk1_HasAlsoUpdatedTheFollowingAssignments, zone, workgroup);
				// Lists the other records that were changed, under a heading that names the
				// updated record's zone and workgroup.
				tier.Messenger.ShowTodoList(message, updatedAssignmentsNames);
			}

			return true;
		}

		/// <summary>
		/// Copies the twelve assignment fields listed below from one record to another; zone and
		/// workgroup names are not copied. Returns false as soon as one field is rejected.
		/// </summary>
		public bool CopyAssignment(Itier tier, IdbItem matrixAssignmentItem, int fromRecordNumber, int toRecordNumber, bool selectingAssignmentName = false)
		{
			// Copying a record onto itself is a no-op that counts as success.
			if (fromRecordNumber == toRecordNumber)
			{
				return true;
			}

			// Values are kept as int or string, the only two types SetAssignmentFieldValue
			// accepts. The fields are written in this order, with element type first and the name
			// and replace flag last.
			var assignmentTableFieldValues = new[]
            {
                new Pair<string, object>("DSDBM_MATRIX_ELEMENT_TYPE", matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].ValueString[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].ValueLong[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].ValueString[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].ValueString[fromRecordNumber]),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].ValueString[fromRecordNumber]),
                new Pair<string, object>("DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME", matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].ValueLong[fromRecordNumber])
            };

			foreach (Pair<string, object> pair in assignmentTableFieldValues)
			{
				// When a name is being selected, the name is written as is, so the validator never
				// sees it.
				if (selectingAssignmentName && pair.First == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME")
				{
					matrixAssignmentItem.Fields[pair.First].ValueString[toRecordNumber] = Convert.ToString(pair.Second);
				}
				else if (!SetAssignmentFieldValue(tier, matrixAssignmentItem.Fields[pair.First], pair.Second, toRecordNumber))
				{
					// A rejected field ends the copy, and fields written before it keep their new
					// values.
					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// Validates the value by the field's UIID, passing it by ref so the validator can replace
		/// it, then writes the resulting value. Returns false with nothing written when validation
		/// fails.
		/// </summary>
		public bool SetAssignmentFieldValue(Itier tier, IdbField matrixAssignmentField, object value, int recordNumber)
		{
			if (tier.Validator.ValidatingByUIID(matrixAssignmentField.UIID, ref value, recordNumber))
			{
				// The type is checked after validation, so a validator that returns another type
				// reaches the ArgumentException below.
				if (value is string)
				{
					matrixAssignmentField.ValueString[recordNumber] = Convert.ToString(value);
				}
				else if (value is int)
				{
					matrixAssignmentField.ValueLong[recordNumber] = Convert.ToInt32(value);
				}
				else
				{
					throw new ArgumentException("Parameter has invalid type", "value");
				}

				return true;
			}

			return false;
		}
		#endregion

		#region Individual Talkgroup Prefix and Ident

		/// <summary>
		/// Adds one prefix per row of item 173, in record order. A prefix shared by several ident
		/// rows therefore appears several times.
		/// </summary>
		public void GetIndividualTalkgroupPrefixComboItems(Iprovider provider, List<string> items)
		{
			items.Clear();
			var talkgroupIndividual = provider.Items[173];

			for (int record = 1; record <= talkgroupIndividual.RecordCount; record++)
			{
				items.Add(talkgroupIndividual.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].ValueLong[record].ToString());
			}
		}

		/// <summary>
		/// If the assignment has a nonzero ident and item 173 holds a row with this prefix and a
		/// nonzero ident, the assignment takes the first such ident. Otherwise a row with this
		/// prefix and the assignment's current ident is added. Example: with ident 5 and rows
		/// (100,7) and (100,5), choosing prefix 100 sets the ident to 7.
		/// </summary>
		public void IndividualTalkgroupPrefixFieldChanged(Iprovider provider, int prefix, int recordNumber)
		{
			var talkgroupIndividual = provider.Items[173];
			IdbField talkgroupIndividualPrefix = talkgroupIndividual.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"];
			IdbField talkgroupIndividualIdent = talkgroupIndividual.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"];
			var assignmentItem = provider.Items[2005];
			var identField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];

			// A zero ident skips the search, so each call made with ident 0 adds another row to
			// item 173.
			if (identField.ValueLong[recordNumber] != 0)
			{
				IEnumerable<int> talkgroupIdents = talkgroupIndividual.RecordNumbers.Where(record => (talkgroupIndividualPrefix.ValueLong[record] == prefix && talkgroupIndividualIdent.ValueLong[record] != 0)).Select(record => talkgroupIndividualIdent.ValueLong[record]);
				if (talkgroupIdents.Any())
				{
					identField.ValueLong[recordNumber] = talkgroupIdents.First();
					return;
				}
			}

            int newTalkgroupIndividulRecordNumber = talkgroupIndividual.AddRecord();

            talkgroupIndividualPrefix.ValueLong[newTalkgroupIndividulRecordNumber] = prefix;
            // The ident is read from the assignment table at the assignment's record number.
            talkgroupIndividualIdent.ValueLong[newTalkgroupIndividulRecordNumber] = identField.ValueLong[recordNumber];
        }

        /// <summary>
        /// Lists the idents of item 173 rows whose prefix equals the assignment's prefix, in
        /// FindMatches order. A nonzero MPT1343 number leaves the list empty.
        /// </summary>
        public void GetIndividualTalkgroupIdentComboItems(Iprovider provider, List<string> combo, int recordNumber)
		{
			var assignmentItem = provider.Items[2005];
			IdbField mpt1343NumberField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];

			if (mpt1343NumberField.ValueLong[recordNumber] != 0)
			{
				combo.Clear();
				return;
			}

			int prefixFieldValue = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].ValueLong[recordNumber];

			var talkgroupIndividual = provider.Items[173];
			int[] talkgroupIndividualRecordNumbers = talkgroupIndividual.FindMatches(new[] { "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX" }, new object[] { prefixFieldValue });
			combo.Clear();

			foreach (int talkgroupIndidividualRecordNumber in talkgroupIndividualRecordNumbers)
			{
				combo.Add(talkgroupIndividual.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].ValueLong[talkgroupIndidividualRecordNumber].ToString());
			}
		}

		/// <summary>
		/// Adds a row for the assignment's prefix and the given ident to item 173 unless a row with
		/// both values exists.
		/// </summary>
		public void IndividualTalkgroupIdentFieldChanged(Itier tier, int ident, int recordNumber)
		{
			var assignmentItem = tier.CurrentProvider.Items[2005];
			int prefix = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].ValueLong[recordNumber];

			var talkgroupIndividualItem = tier.CurrentProvider.Items[173];
			int talkgroupIndividualRecordNumber = talkgroupIndividualItem.FindMatch(new[] { "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX", "DSDBM_TALKGROUP_INDIVIDUAL_IDENT" }, new object[] { prefix, ident }, MatchType.Text);

			if (talkgroupIndividualRecordNumber > 0)
			{
				return;
			}

            int newIndividualRecordNumber = talkgroupIndividualItem.AddRecord();
            talkgroupIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].ValueLong[newIndividualRecordNumber] = prefix;
            talkgroupIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].ValueLong[newIndividualRecordNumber] = ident;
        }
        #endregion

        #region Dial Strings

        /// <summary>
        /// Lists every dial string in item 172, in record order.
        /// </summary>
        public void GetDialStrings(Iprovider provider, List<string> items)
		{
			items.Clear();
			var dialStringItem = provider.Items[172];

			for (int record = 1; record <= dialStringItem.RecordCount; record++)
			{
				items.Add(dialStringItem.Fields["DSDBM_DIAL_STRING"].ValueString[record]);
			}
		}

		/// <summary>
		/// Appends the assignment's dial string to item 172 when FindString reports -1 for it. A
		/// string that is already present adds nothing.
		/// </summary>
		public void DialStringChanged(Iprovider provider, int recordNumber)
		{
			var assignmentItem = provider.Items[2005];
			string dialString = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].ValueString[recordNumber];
			IdbItem dialStringItem = provider.Items[172];
			IdbField dialStringField = dialStringItem.Fields["DSDBM_DIAL_STRING"];
			if (dialStringField.FindString(dialString) != -1)
			{
				return;
			}

            int newDialStringRecordNumber = dialStringItem.AddRecord();
            dialStringField.ValueString[newDialStringRecordNumber] = dialString;
        }
        #endregion

        #region Conventional Channel and Group

        /// <summary>
        /// Rebuilds the combo from the assignment's conventional zone and element type. Which of
        /// the two lists is used depends on the type.
        /// </summary>
        public void GetConventionalChannelOrGroupComboItems(Iprovider provider, List<string> items, int recordNumber)
		{
			IdbItem matrixAssignmentItem = provider.Items[2005];

			int zoneId = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].ValueLong[recordNumber];
			uimpdm_matrixElementType_t assignmentType = (uimpdm_matrixElementType_t)matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].ValueLong[recordNumber];

			items.Clear();
			items.AddRange(GetConventionalChannelOrGroupComboItems(provider, assignmentType, zoneId));
		}

		/// <summary>
		/// Channel-type assignments get the in-use channels of the zone, and scan-group assignments
		/// get the zone's scan groups. Both are returned as strings.
		/// </summary>
		private IEnumerable<string> GetConventionalChannelOrGroupComboItems(Iprovider provider, uimpdm_matrixElementType_t assignmentType, int zoneId)
		{
			if (assignmentType == uimpdm_matrixElementType_t.MATRIXELEMENT_TYPECONVENTIONALZONECHANNEL)
			{
				return GetChannelsInConventionalZoneForAssignment(provider, zoneId).Select(c => c.ToString());
			}
			else if (assignmentType == uimpdm_matrixElementType_t.MATRIXELEMENT_TYPECONVENTIONALSCANGRP)
			{
				return GetScanGroupsInConventionalZoneForAssignment(provider, zoneId).Select(g => g.ToString());
			}

			// Any other element type throws, so this is only called for conventional channel or
			// scan group assignments.
			throw new Exception(string.Format(NotTranslated.InvalidValue_ForArgument_, assignmentType, "assignmentType"));
        }
        #endregion

        #region Conventional Zone

        /// <summary>
        /// Rebuilds the zone combo for the element type stored in the given assignment record.
        /// </summary>
        public void GetConventionalZoneComboItems(Iprovider provider, List<string> items, int record)
		{
			var assignmentItem = provider.Items[2005];
			uimpdm_matrixElementType_t assignmentType = (uimpdm_matrixElementType_t)assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].ValueLong[record];

			items.Clear();
			items.AddRange(GetConventionalZoneComboItems(provider, assignmentType));
		}

		/// <summary>
		/// Keeps the item 1119 zones whose element type equals assignmentType. They are sorted by
		/// numeric zone id before becoming strings, so 2 comes before 10.
		/// </summary>
		public IEnumerable<string> GetConventionalZoneComboItems(Iprovider provider, uimpdm_matrixElementType_t assignmentType)
		{
			var zonesItem = provider.Items[1119];

			return zonesItem.RecordNumbers
				.Select(record => new
				{
					elementType = (uimpdm_matrixElementType_t)zonesItem.Fields["DSDBM_CONVENTIONALZONE_ELEMENT_TYPE"].ValueLong[record],
					zoneId = zonesItem.Fields["DSDBM_CONVENTIONALZONE_ZONE"].ValueLong[record]
				})
				.Where(zone => zone.elementType == assignmentType)
				.OrderBy(zone => zone.zoneId)
				.Select(zone => zone.zoneId.ToString());
        }

        /// <summary>
        /// Returns the channel numbers of item 1123 rows that are marked used and belong to zoneId,
        /// in ascending order.
        /// </summary>
        private IEnumerable<int> GetChannelsInConventionalZoneForAssignment(Iprovider provider, int zoneId)
		{
			IdbItem channelsInZoneItem = provider.Items[1123];

			return channelsInZoneItem.RecordNumbers
				.Where(record => channelsInZoneItem.Fields["DSDBM_CONVENTIONALZONE_CHANNEL_IS_USED"].ValueLong[record] != 0)
				.Where(record => channelsInZoneItem.Fields["DSDBM_CONVENTIONALZONE_CHANNEL_ZONE"].ValueLong[record] == zoneId)
				.Select(record => new
				{
					zoneId = channelsInZoneItem.Fields["DSDBM_CONVENTIONALZONE_CHANNEL_ZONE"].ValueLong[record],
					channelNumber = channelsInZoneItem.Fields["DSDBM_CONVENTIONALZONE_CHANNEL_CHANNEL"].ValueLong[record]
				})
				.OrderBy(channel => channel.channelNumber)
				.Select(channel => channel.channelNumber);
        }

        /// <summary>
        /// Returns the scan group numbers of item 1016 rows whose ZoneID equals zoneId, in
        /// ascending order.
        /// </summary>
        private IEnumerable<int> GetScanGroupsInConventionalZoneForAssignment(Iprovider provider, int zoneId)
		{
			IdbItem scanGroupsInZoneItem = provider.Items[1016];

			return scanGroupsInZoneItem.RecordNumbers
				.Where(record => scanGroupsInZoneItem.Fields["ZoneID"].ValueLong[record] == zoneId)
				.Select(record => new
				{
					zoneId = scanGroupsInZoneItem.Fields["ZoneID"].ValueLong[record],
					scanGroupNumber = scanGroupsInZoneItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].ValueLong[record]
				})
				.OrderBy(group => group.scanGroupNumber)
				.Select(group => group.scanGroupNumber);
        }
        #endregion

    }

    #endregion

}
