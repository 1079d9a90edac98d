/*
 * Imports zones, their channels, scan groups, scan group members and zone-dependent settings from
 * a workbook into the provider's items, then commits or rolls back the whole import. Rows for the
 * zone or group being worked on go into a current item, and commit callbacks flush them into a
 * matching all-zones item while the CurrentZoneNr and CurrentScanGroup cursors on item 1107
 * advance. The filter helpers do the reverse, copying one zone's or one group's rows back out.
 * Each step reads cursors and items left by the step before it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore.CommonTier
{
	public class ZoneImport : ImportBase
	{
		/// <summary>
		/// Each current item pairs with an all-zones item: CHAN_RECORDS with CHANNELS_IN_ZONE,
		/// GROUP_RECS with GROUPS_IN_ZONE, and GROUP_MEM_REC with GROUP_MEMBERS_IN_ZONE; elsewhere
		/// the same items are used by number.
		/// </summary>
		private const dsdbm_items_main ZONE_ITEM = (dsdbm_items_main)1119;
		private const dsdbm_items_main CHAN_RECORDS = (dsdbm_items_main)5;
		private const dsdbm_items_main CHANNELS_IN_ZONE = (dsdbm_items_main)1123;
		private const dsdbm_items_main GROUP_RECS = (dsdbm_items_main)16;
		private const dsdbm_items_main GROUPS_IN_ZONE = (dsdbm_items_main)1016;
		private const dsdbm_items_main GROUP_MEM_REC = (dsdbm_items_main)18;
		private const dsdbm_items_main GROUP_MEMBERS_IN_ZONE = (dsdbm_items_main)1018;
		private const dsdbm_items_main VIRTUAL_CHANNEL_TABLE_VERSION_ITEM = (dsdbm_items_main)1035;

		/// <summary>
		/// The workbook path comes from the first record of item 0. On success the items are
		/// filtered back to the first zone and committed; on failure the message is shown and every
		/// change made by the partial import is rolled back.
		/// </summary>
		public virtual bool ImportZones(Types.Itier tier)
		{
			string excelFilename = ((IPartitionReader)tier.CurrentProvider).Items[0].Fields["DSDBM_ZONE_CHANNEL_GROUP_IMPORT_FILENAME"].get_ValueString();

			ValidationResult result = ImportZonesFromFile(tier, excelFilename);

			if (result.Successful)
			{
                FilterAfterImport(tier);
                ReportUnusedColumns(tier.Messenger);
			    tier.CurrentProvider.Commit();
			}
			else
			{
				tier.Messenger.MsgBox(string.Format(Resources.ImportFailed_, result.ErrorMessage), MsgBoxStyle.Exclamation);

				tier.CurrentProvider.Rollback();
			    tier.Messenger.RefreshGridByUIID("ZoneLabel");
			}

		    ClearUnusedColumns();
			return result.Successful;
		}

		internal virtual ValidationResult ImportZonesFromFile(Itier tier, string fileName)
		{
            // This runs before RaiseProcessingStart and EmptyItems, so if it fails the items are
            // untouched and no processing end needs raising.
            var result = ValidateWorksheets(fileName
                                                , Resources.Version
                                                , Resources.Zones
                                                , Resources.Channels
                                                , Resources.ScanGroups
                                                , Resources.ScanGroupMembers
                                                , Resources.ScanGroupsDependent
                                                , Resources.NetworkDependencies
                                                , Resources.OtherDependencies);
            if (!result.Successful)
            {
                return result;
            }

            tier.Messenger.RaiseProcessingStart(Resources.ImportingData);

			// Emptying first makes the import replace the existing zone data rather than add to
			// it.
			EmptyItems(tier.CurrentProvider);
            tier.Messenger.ResetShowMessagesWhilePasting();

            // The finally block turns UI updates back on and ends processing on every exit from
            // the try, including the early returns.
            tier.CurrentProvider.UpdateUIOnFieldChange = false;
			try
			{
				result = ImportZones(tier, fileName);
				if (!result.Successful)
				{
					return result;
				}

				// Channels are flushed zone by zone through CurrentZoneNr, which indexes the zone
				// records imported just before; group members later look up channels by zone and
				// number.
				result = ImportChannels(tier, fileName);
				if (!result.Successful)
				{
					return result;
				}

				result = ImportScanGroups(tier, fileName);
				if (!result.Successful)
				{
					return result;
				}

				result = ImportDependent(tier, fileName);
                if (!result.Successful)
				{
					return result;
				}

				if (tier.CurrentProvider.DoesFieldExist("DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION"))
				{
					result = ImportSingleField(tier, fileName, Resources.Version, VIRTUAL_CHANNEL_TABLE_VERSION_ITEM);
					if (!result.Successful)
					{
						return result;
					}
				}
			}
			catch (Exception ex)
			{
                return ValidationResult.Failure(string.Format(Resources.ImportFailedGenericError_, ex.Message));
			}
            finally
            {
                tier.Messenger.ResetShowMessagesWhilePasting();
                tier.Messenger.RaiseProcessingEnd();
                tier.CurrentProvider.UpdateUIOnFieldChange = true;
            }

		    return ValidationResult.Success();
		}

        /// <summary>
        /// Leaves the UI on zone 1 and its first scan group. Each filter reads the cursor set just
        /// before it, so each set_ValueLong call must come before the filters that use it.
        /// </summary>
        internal virtual void FilterAfterImport(Itier tier)
        {
            var currentZoneNr = ((IPartitionReader)tier.CurrentProvider).Items[1107];
            currentZoneNr.Fields["CurrentZoneNr"].set_ValueLong(1, 1);

            tier.Messenger.RefreshGridByUIID("ZoneLabel");

            FilterChannelsForCurrentZone(tier.CurrentProvider);

			var currentScanGroup = ((IPartitionReader)tier.CurrentProvider).Items[1107];
			currentScanGroup.Fields["CurrentScanGroup"].set_ValueLong(1, 1);
            FilterGroupsForCurrentZone(tier.CurrentProvider);
            FilterMembersForCurrentGroup(tier.CurrentProvider);

            // Fills item 1019 with the members of every group in zone 1, copying the rows of item
            // 1018 that match on GroupIdTracker, group by group.
            var groupsInCurrentZone = ((IPartitionReader)tier.CurrentProvider).Items[16];
            foreach (int groupId in groupsInCurrentZone.RecordNumbers.Select(r => groupsInCurrentZone["GroupIDTracker"].get_ValueLong(r)))
            {
                ((IPartitionReader)tier.CurrentProvider).Items[1018].CopyToItemByFilterLong(((IPartitionReader)tier.CurrentProvider).Items[1019], "GroupIdTracker", groupId);
            }

            // Last, as the navigator's zone change writes the working groups and members back
            // under the current zone: before the filters above they were another zone's.
            tier.Messenger.UpdateNavigatorByGridId("Zones");
        }

		/// <summary>
		/// Empties every current item and its all-zones item, plus items 7 and 1019.
		/// </summary>
		internal virtual void EmptyItems(Iprovider provider)
		{
			((IPartitionReader)provider).Items[1119].EmptyItem(true);
			EmptyChannels(provider);
			((IPartitionReader)provider).Items[16].EmptyItem(true);
			((IPartitionReader)provider).Items[1016].EmptyItem(true);
			EmptyScanGroupMembers(provider);
		}

		private void EmptyChannels(Iprovider provider)
		{
			((IPartitionReader)provider).Items[7].EmptyItem(true);
			((IPartitionReader)provider).Items[5].EmptyItem(true);
			((IPartitionReader)provider).Items[1123].EmptyItem(true);
		}

		private void EmptyScanGroupMembers(Iprovider provider)
		{
			((IPartitionReader)provider).Items[18].EmptyItem(true);
			((IPartitionReader)provider).Items[1019].EmptyItem(true);
			((IPartitionReader)provider).Items[1018].EmptyItem(true);
		}

		internal virtual ValidationResult ImportZones(Itier tier, string fileName)
		{
			return ImportWorksheetDataToNewRecords(tier, fileName, Resources.Zones, "Zones", ZONE_ITEM);
		}

		internal virtual ValidationResult ImportChannels(Itier tier, string fileName)
		{
			// CommitAndSetCurrentZone advances CurrentZoneNr from its present value, so the cursor
			// is reset to 1. The first flushed batch of channels then lands under zone record 1,
			// the second under record 2, and so on.
			EmptyChannels(tier.CurrentProvider);
			
			((IPartitionReader)tier.CurrentProvider).Items[1107].Fields["CurrentZoneNr"].set_ValueLong(1, 1);
            
			// Channel rows are imported into CHAN_RECORDS and flushed by
			// CommitAndSetCurrentZoneForChannels, keyed on the ChannelZoneID column.
			return ImportWorksheetDataToNewRecords(tier, fileName, Resources.Channels, "Channels9000", CHAN_RECORDS, CommitAndSetCurrentZoneForChannels, "ChannelZoneID", true);
		}

		internal virtual void CommitAndSetCurrentZoneForChannels(Iprovider provider, string newValue)
		{
			CommitAndSetCurrentZone(provider, CHAN_RECORDS, CHANNELS_IN_ZONE);
		}

		/// <summary>
		/// Besides flushing the groups and advancing the zone, this clears all member items and
		/// reloads CHAN_RECORDS with the channels of the zone that is now current.
		/// </summary>
		internal virtual void CommitAndSetCurrentZoneForGroups(Iprovider provider, string newValue)
		{
			CommitAndSetCurrentZone(provider, GROUP_RECS, GROUPS_IN_ZONE);
			EmptyScanGroupMembers(provider);
			FilterChannelsForCurrentZone(provider);
		}

		/// <summary>
		/// Flushes the members gathered for one group. newValue is read as a group in the form
		/// "number - label"; when it is not a group of the current zone, the zone advances, and
		/// zones that lack the group are skipped.
		/// </summary>
		internal virtual void CommitAndSetCurrentZoneForGroupMembers(Iprovider provider, string newValue)
		{
            IdbItem allZones = ((IPartitionReader)provider).Items[1119];
			IdbItem groups = ((IPartitionReader)provider).Items[16];

			// Each member row gives its channel's number in the group's zone (pasted into
			// GroupChannelUI); the member takes that channel, as its ID and its channel index.
			IdbItem members = ((IPartitionReader)provider).Items[18];
			IdbItem channels = ((IPartitionReader)provider).Items[7];
			foreach (int r in members.RecordNumbers)
			{
				int channelNr = members["GroupChannelUI"].get_ValueLong(r);
				// First throws when no record in item 7 has this zone ID and channel number.
				// Example: channel number 3 found at record 12 of item 7 stores 3 in
				// DSDBM_GROUP_CHANNEL_NR, record 12's CibChannelID in GroupChannelUI, and 11, a
				// zero-based index, in GroupChannelRecordNum.
				int cibRecord = channels.RecordNumbers.First(c => channels["DSDBM_CIB_ZONE_ID"].get_ValueLong(c) == members["DSDBM_GROUP_CHANNEL_ZONE_ID"].get_ValueLong(r)
				                                                && channels["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(c) == channelNr);
				members["DSDBM_GROUP_CHANNEL_NR"].set_ValueLong(r, channelNr);
				members["GroupChannelUI"].set_ValueLong(r, channels["CibChannelID"].get_ValueLong(cibRecord));
				members["GroupChannelRecordNum"].set_ValueLong(r, cibRecord - 1);
			}

            // This must be checked before the flush, while item 16 still holds the current zone's
            // groups. An empty newValue splits into no parts, so it also advances the zone.
            bool shouldChangeZone = !ZoneContainsGroup(groups, newValue);
			CommitAndSetCurrentZone(provider, GROUP_MEM_REC, GROUP_MEMBERS_IN_ZONE, shouldChangeZone);

			IdbField currentZoneGroup = ((IPartitionReader)provider).Items[1107]["CurrentScanGroup"];
			if (shouldChangeZone)
			{
				int rowPastCount = 0;
				FilterGroupsForCurrentZone(provider);
                
                // went to a new zone. Check to see if new zone has that group.
                while (!String.IsNullOrEmpty(newValue)
				       && rowPastCount <= allZones.RecordCount
				       && !ZoneContainsGroup(groups, newValue))
				{
					// empty group and stay in this one.
					rowPastCount = CommitAndSetCurrentZone(provider, GROUP_MEM_REC, GROUP_MEMBERS_IN_ZONE, shouldChangeZone);
                    FilterGroupsForCurrentZone(provider);
                }
                FilterChannelsForCurrentZone(provider);
                // Set to the first group.
                currentZoneGroup.set_ValueLong(1, 1);
			}
			else
			{
				// Within the same zone, the next group is the next record of item 16, found by
				// position and not by name, so member rows must follow the order of the zone's
				// groups.
				currentZoneGroup.set_ValueLong(1, currentZoneGroup.get_ValueLong()+ 1);
			}
		}

		/// <summary>
		/// Requires exactly two parts around " - ": "12 - Alpha" matches a group numbered 12 with
		/// label "Alpha". A label that itself contains " - " gives three parts and never matches. A
		/// null groupName makes Split throw.
		/// </summary>
		private bool ZoneContainsGroup(IdbItem groups, string groupName)
		{
			string[] splitName = groupName.Split(new[] { " - " }, StringSplitOptions.RemoveEmptyEntries);
			if (splitName.Length != 2)
			{
				return false;
			}

			return groups.RecordNumbers.Any(r => groups["GroupLabel"].get_ValueString(r) == splitName[1] &&
				groups["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(r).ToString() == splitName[0]);
		}

		/// <summary>
		/// The current item's rows are copied into the all-zones item and the current item is
		/// emptied. With changeZone set, CurrentZoneNr goes from, for example, 2 to 3. The return
		/// value is the zone number after that step.
		/// </summary>
		internal virtual int CommitAndSetCurrentZone(Iprovider provider, dsdbm_items_main currentZoneItem, dsdbm_items_main allZonesItem, bool changeZone = true)
		{
			((IPartitionReader)provider).Items[(int)currentZoneItem].CopyToItem(((IPartitionReader)provider).Items[(int)allZonesItem]);
			((IPartitionReader)provider).Items[(int)currentZoneItem].EmptyItem(true);

			IdbField currentZone = ((IPartitionReader)provider).Items[1107]["CurrentZoneNr"];
			if (changeZone)
			{
				currentZone.set_ValueLong(1, currentZone.get_ValueLong()+ 1);
			}

			return currentZone.get_ValueLong();
		}

		private void FilterChannelsForCurrentZone(Iprovider provider)
		{
			FilterForCurrentZone(provider, CHAN_RECORDS, CHANNELS_IN_ZONE);
		}

		private void FilterGroupsForCurrentZone(Iprovider provider)
		{
			FilterForCurrentZone(provider, GROUP_RECS, GROUPS_IN_ZONE);
		}

		/// <summary>
		/// CurrentZoneNr is a record position in item 1119 and is resolved to that zone's ZoneID.
		/// Example: record 2 with ZoneID 7 refills the current item with every all-zones row whose
		/// ZoneID is 7. Past the last zone, nothing is changed.
		/// </summary>
		private void FilterForCurrentZone(Iprovider provider, dsdbm_items_main currentZoneItem, dsdbm_items_main allZonesItem)
		{
			int currentZoneNr = ((IPartitionReader)provider).Items[1107]["CurrentZoneNr"].get_ValueLong();

			IdbItem allZones = ((IPartitionReader)provider).Items[1119];
			if (currentZoneNr <= allZones.RecordCount)
			{
				int zoneId = allZones["ZoneID"].get_ValueLong(currentZoneNr);

				((IPartitionReader)provider).Items[(int)currentZoneItem].EmptyItem(true);
				((IPartitionReader)provider).Items[(int)allZonesItem].CopyToItemByFilterLong(((IPartitionReader)provider).Items[(int)currentZoneItem], "ZoneID", zoneId);
			}
		}

        /// <summary>
        /// CurrentScanGroup is a record number in item 16; that group's GroupIDTracker selects its
        /// members from item 1018 into item 18.
        /// </summary>
        private void FilterMembersForCurrentGroup(Iprovider provider)
        {
            int currentScanGroup = ((IPartitionReader)provider).Items[1107]["CurrentScanGroup"].get_ValueLong();

            var groups = ((IPartitionReader)provider).Items[16];
            int groupId = groups["GroupIDTracker"].get_ValueLong(currentScanGroup);

            ((IPartitionReader)provider).Items[18].EmptyItem(true);
            ((IPartitionReader)provider).Items[1018].CopyToItemByFilterLong(((IPartitionReader)provider).Items[18], "GroupIdTracker", groupId);
        }

		/// <summary>
		/// Makes two passes over the zones, groups first and then members, each starting at zone 1.
		/// After that, the dependent group settings are pasted into the existing group records.
		/// </summary>
		internal virtual ValidationResult ImportScanGroups(Itier tier, string fileName)
		{
			((IPartitionReader)tier.CurrentProvider).Items[1107]["CurrentZoneNr"].set_ValueLong(1, 1);
			FilterChannelsForCurrentZone(tier.CurrentProvider);
			// A zone may have no scan groups (false), while each zone needs channels and each
			// group members.
			var result = ImportWorksheetDataToNewRecords(tier, fileName, Resources.ScanGroups, "ScanGroups", GROUP_RECS, CommitAndSetCurrentZoneForGroups, "GroupZoneID", false);
			if (!result.Successful)
			{
				return result;
			}

			((IPartitionReader)tier.CurrentProvider).Items[1107]["CurrentZoneNr"].set_ValueLong(1, 1);
            FilterGroupsForCurrentZone(tier.CurrentProvider);
            FilterChannelsForCurrentZone(tier.CurrentProvider);
			((IPartitionReader)tier.CurrentProvider).Items[1107]["CurrentScanGroup"].set_ValueLong(1, 1);
			result = ImportWorksheetDataToNewRecords(tier, fileName, Resources.ScanGroupMembers, "GroupMembership", GROUP_MEM_REC, CommitAndSetCurrentZoneForGroupMembers, "MemberGroupId", true);
			if (!result.Successful)
			{
				return result;
			}

			var lookup = BuildScanGroupLookup(tier.CurrentProvider);
			return ImportWorksheetDataToExistingRecords(tier, fileName, Resources.ScanGroupsDependent, GROUP_RECS, "GroupIDTracker", "ZoneID", "GroupLabel", lookup,
				                                            groupId => SetupGroupUpdateForRecord(tier.CurrentProvider, groupId),
				                                            () => GroupUpdateComplete(tier.CurrentProvider));
		}

		/// <summary>
		/// Maps each zone label to a dictionary from formatted group number and label to
		/// GroupIDTracker. Example: zone ID 4 labelled "North" holding group 12 "Alpha" with
		/// tracker 37 gives ret["North"][that text] = 37. These inputs throw: a duplicate ZoneID, a
		/// group whose zone is missing, or a repeated group text within a zone. Zones that share a
		/// label share one dictionary.
		/// </summary>
		internal virtual Dictionary<string, Dictionary<string, int>> BuildScanGroupLookup(Iprovider provider)
		{
			var ret = new Dictionary<string, Dictionary<string, int>>();

			IdbItem zones = ((IPartitionReader)provider).Items[1119];
			IdbItem groups = ((IPartitionReader)provider).Items[1016];

			var zoneIdToNames = new Dictionary<int, string>();
			foreach (int currentRow in zones.RecordNumbers)
			{
				int zoneId = zones.Fields["ZoneID"].get_ValueLong(currentRow);
				string name = zones.Fields["ZoneLabel"].get_ValueString(currentRow);
				zoneIdToNames.Add(zoneId, name);
			}

			foreach (int currentRow in groups.RecordNumbers)
			{
				string zoneName = zoneIdToNames[groups.Fields["ZoneID"].get_ValueLong(currentRow)];
				int groupId = groups.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(currentRow);
				string groupLabel = groups.Fields["GroupLabel"].get_ValueString(currentRow);
				int groupIdTracker = groups.Fields["GroupIDTracker"].get_ValueLong(currentRow);

				if (!ret.ContainsKey(zoneName))
				{
					ret.Add(zoneName, new Dictionary<string, int>());
				}

				ret[zoneName].Add(string.Format(Resources.Tk0_Dash_Tk1, groupId, groupLabel), groupIdTracker);
			}

			return ret;
		}

		/// <summary>
		/// groupId is looked up as a GroupIDTracker in item 1016. CurrentZoneNr is set to the
		/// position of the group's zone in item 1119, not to its ZoneID. The group's record in the
		/// refiltered item 16 becomes CurrentScanGroup and is returned. Each First throws if
		/// nothing matches.
		/// </summary>
		private int SetupGroupUpdateForRecord(Iprovider provider, int groupId)
		{
			// Interpet 'groupId' as GroupIDTracker for Groups(16).
			IdbItem allGroups = ((IPartitionReader)provider).Items[1016];
			int groupsRecId = allGroups.RecordNumbers.First(r => allGroups["GroupIDTracker"].get_ValueLong(r) == groupId);
			int zoneId = allGroups["ZoneID"].get_ValueLong(groupsRecId);

			// Set Current Zone.
			IdbItem zones = ((IPartitionReader)provider).Items[1119];
			int key = zones.RecordNumbers.First(r => zones["ZoneID"].get_ValueLong(r) == zoneId);
			IdbField currentZone = ((IPartitionReader)provider).Items[1107]["CurrentZoneNr"];
			currentZone.set_ValueLong(1, key);
			FilterGroupsForCurrentZone(provider);

			// Set record to use in the Current Zone based on GroupIDTracker.
			IdbItem groups = ((IPartitionReader)provider).Items[16];
			groupsRecId = groups.RecordNumbers.First(r => groups["GroupIDTracker"].get_ValueLong(r) == groupId);
            IdbField field = ((IPartitionReader)provider).Items[1107]["CurrentScanGroup"];
			field.set_ValueLong(1, groupsRecId);

            FilterMembersForCurrentGroup(provider);

			return groupsRecId;
		}

		/// <summary>
		/// Item 16 holds the groups of one zone. Every item 1016 row with the ZoneID of its first
		/// record is removed and replaced by item 16's rows. If item 16 is empty, nothing changes.
		/// </summary>
		private void GroupUpdateComplete(Iprovider provider)
		{
            IdbItem updateGroup = ((IPartitionReader)provider).Items[16];
			if (updateGroup.RecordCount > 0)
			{
                IdbItem allGroups = ((IPartitionReader)provider).Items[1016];
				allGroups.EmptyItemByFilterLong("ZoneID", updateGroup["ZoneID"].get_ValueLong(1), true);

				updateGroup.CopyToItem(allGroups);
			}
		}

		/// <summary>
		/// Pastes the network sheet into network profile records, then the other-dependencies sheet
		/// into record 1 and into the function key records. Any failed paste returns a failure with
		/// an empty message.
		/// </summary>
		internal virtual ValidationResult ImportDependent(Itier tier, string fileName)
		{
			string[,] data;
			try
			{
				data = Reader.GetData(fileName, Resources.NetworkDependencies);
			}
			catch (Exception ex)
			{
				return ValidationResult.Failure(string.Format(Resources.AnErrorOccuredWhileReadingWorksheet__, Resources.NetworkDependencies, Environment.NewLine + Environment.NewLine + ex.Message));
			}

			// Every row is mapped to its network record before any paste, so an unknown network
			// name fails the import with nothing pasted.
			ValidationResult<IDictionary<int, int>> profileResult = BuildProfileRecordLookupByDataRow(tier, data);
			if (!profileResult.Successful)
			{
                return ValidationResult.Failure(profileResult.ErrorMessage);
			}

			var helpers = new List<IColumnImportHelper>();
			AddHelpersIfColumnsExist(tier, data, helpers, Resources.Emergency, "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER");
			AddHelpersIfColumnsExist(tier, data, helpers, Resources.DynamicRegrouping, "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE", "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL");

			// Row 0 holds the labels; data row i goes to its profile record and is passed to the
			// paste as row i - 1.
			for(int i = 1; i < data.GetLength(0); i ++)
			{
				int profileRecordNumber = profileResult.Result[i];

				if (!tier.Messenger.PasteDataToRecord(tier.CurrentProvider, profileRecordNumber, i - 1, helpers, Resources.NetworkDependencies, false))
				{
					return ValidationResult.Failure(string.Empty);
				}
			}

			try
			{
				data = Reader.GetData(fileName, Resources.OtherDependencies);
				// This sheet lists its labels down a column. Transposing turns them into a first
				// row, the same layout FindColumn searches in the network sheet.
				data = Transpose(data);
			}
			catch (Exception ex)
			{
				return ValidationResult.Failure(string.Format(Resources.AnErrorOccuredWhileReadingWorksheet__, Resources.OtherDependencies, Environment.NewLine + Environment.NewLine + ex.Message));
			}

			// Import the other dependencies. These are all only on one record, so import it there.
			helpers.Clear();
			AddHelpersIfColumnsExist(tier, data, helpers, Resources.Startup, "DSDBM_STARTUP_ZONE_ID", "DSDBM_STARTUP_GROUP_UI");
			AddHelpersIfColumnsExist(tier, data, helpers, Resources.ThreeWaySelectorScan, "DSDBM_3WAY_SCANNING_ZONEID", "DSDBM_3WAY_SCANNING_GROUP_NUMBER");

			if (helpers.Any(h => h.Values.Any()))
			{
				if (!tier.Messenger.PasteDataToRecord(tier.CurrentProvider, 1, 0, helpers, Resources.OtherDependencies, true))
				{
					return ValidationResult.Failure(string.Empty);
				}
			}

			// Next, take care of the Function key dependencies.
			var providerCache = tier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
			// Each function key record may have a primary pair and a long-press pair of
			// parameters, found by labels built from the format, parameter 1 or 2, and the record
			// number. A pair is pasted only when both of its columns exist.
			foreach (DSDBM_FUNCTION_KEYS_UIRow row in providerCache)
			{
				int indexOfZone, indexOfGroup;

				indexOfZone = FindColumn(string.Format(Resources.ImportFunctionKeyParamFormat, 1, row.RecordNumber), data);
				indexOfGroup = FindColumn(string.Format(Resources.ImportFunctionKeyParamFormat, 2, row.RecordNumber), data);
                if (indexOfZone != -1 && indexOfGroup != -1)
				{
                    helpers.Clear();
					helpers.Add(BuildColumnImportHelper(tier, providerCache.DSDBM_PRIMARY_ACTION_PARAMETER_1.UIID, indexOfZone, data));
					helpers.Add(BuildColumnImportHelper(tier, providerCache.DSDBM_PRIMARY_ACTION_PARAMETER_2.UIID, indexOfGroup, data));
                    if (!tier.Messenger.PasteDataToRecord(tier.CurrentProvider, row.RecordNumber, 0, helpers, Resources.OtherDependencies, true))
				    {
					    return ValidationResult.Failure(string.Empty);
				    }
				}

                indexOfZone = FindColumn(string.Format(Resources.ImportFunctionKeyParamFormatLong, 1, row.RecordNumber), data);
				indexOfGroup = FindColumn(string.Format(Resources.ImportFunctionKeyParamFormatLong, 2, row.RecordNumber), data);
                if (indexOfZone != -1 && indexOfGroup != -1)
				{
                    helpers.Clear();
                    helpers.Add(BuildColumnImportHelper(tier, providerCache.DSDBM_LONGPRESS_ACTION_PARAMETER_1.UIID, indexOfZone, data));
                    helpers.Add(BuildColumnImportHelper(tier, providerCache.DSDBM_LONGPRESS_ACTION_PARAMETER_2.UIID, indexOfGroup, data));
                    if (!tier.Messenger.PasteDataToRecord(tier.CurrentProvider, row.RecordNumber, 0, helpers, Resources.OtherDependencies, true))
                    {
                        return ValidationResult.Failure(string.Empty);
                    }
				}
			}

			return ValidationResult.Success();
		}

		/// <summary>
		/// Swaps rows and columns: a 3x2 array becomes 2x3, and the value at [2,1] moves to [1,2].
		/// </summary>
		internal virtual string[,] Transpose(string[,] baseData)
		{
			var newValues = new string[baseData.GetLength(1), baseData.GetLength(0)];
			for (int row = 0; row < baseData.GetLength(0); row++)
			{
				for (int col = 0; col < baseData.GetLength(1); col++)
				{
					newValues[col, row] = baseData[row, col];
				}
			}
			return newValues;
		}

		/// <summary>
		/// Adds both helpers or neither, checking only that the zone field exists. A column label
		/// is the category, a space, and the field's label; a null or empty category adds no
		/// prefix.
		/// </summary>
		private void AddHelpersIfColumnsExist(Itier tier, string[,] data, List<IColumnImportHelper> importHelpers, string category, string zoneUiid, string channelUiid)
		{
            if (tier.CurrentProvider.DoesFieldExist(zoneUiid))
            {
                category = string.IsNullOrEmpty(category) ? category : category + ' ';
                int indexOfZone = FindColumn(category + tier.Messenger.GetFieldLabel(zoneUiid), data);
                int indexOfChannel = FindColumn(category + tier.Messenger.GetFieldLabel(channelUiid), data);
				
                if (indexOfZone != -1 && indexOfChannel != -1)
                {
                    importHelpers.Add(BuildColumnImportHelper(tier, zoneUiid, indexOfZone, data));
                    importHelpers.Add(BuildColumnImportHelper(tier, channelUiid, indexOfChannel, data));
                }
            }
		}

		/// <summary>
		/// Maps each data row to a network record number. The trimmed cell is matched exactly
		/// against item 21's names in record order, and with duplicate names the first wins.
		/// Example: a name at list index 2 maps to record 3. Any unmatched name fails the whole
		/// lookup.
		/// </summary>
		internal virtual ValidationResult<IDictionary<int, int>> BuildProfileRecordLookupByDataRow(Itier tier, string[,] data)
		{
            var networkServiceKitLabel = tier.Messenger.GetFieldLabel("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT");
            var indexOfNetworkNameInWorksheet = FindColumn(networkServiceKitLabel, data);
            if (indexOfNetworkNameInWorksheet == -1)
			{
				return ValidationResult<IDictionary<int, int>>.Failure(string.Format(Resources.TheRequiredField_WasNotFoundInThe_Worksheet, networkServiceKitLabel, Resources.NetworkDependencies));
			}

			// make a list of all the network names
			var networks = ((IPartitionReader)tier.CurrentProvider).Items[21];
		    var networkNames = networks.RecordNumbers.Select(recordNumber => networks["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(recordNumber)).ToList()
				    ;

			var profileRecordLookup = new Dictionary<int, int>();
			for(int currentRow = 1; currentRow < data.GetLength(0); currentRow ++)
			{
				string networkName = data[currentRow, indexOfNetworkNameInWorksheet].Trim();
				int profileRecordNumber = networkNames.IndexOf(networkName);
				if (profileRecordNumber == -1)
				{
					return ValidationResult<IDictionary<int, int>>.Failure(string.Format(Resources._IsAnInvalidValueFor_InThe_Worksheet, networkName, networkServiceKitLabel, Resources.NetworkDependencies));
				}

				// Add the network relative to 1 not 0.
				profileRecordLookup.Add(currentRow, profileRecordNumber + 1);
			}

			return ValidationResult<IDictionary<int, int>>.Success(profileRecordLookup);
		}
    }
}
