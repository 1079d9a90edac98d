/*
 * Translates matrix assignments between their stored form and an editable form. In the stored
 * form, workgroup, zone and element values are held as zero-based record references. In the
 * editable form they are held as names, prefixes, identities, dial strings and conventional zone
 * and channel numbers. OnPostReadProcessing loads alpha labels and turns every assignment's
 * references into editable values, then calls OnChangeTrunkedNetwork to load the current network
 * into the virtual items. OnPreWriteProcessing works the other way: it stores labels, resolves
 * each assignment's editable values to record numbers (adding talkgroup individual and dial-string
 * records as needed), sorts the items and rebuilds the talkgroup look-up table.
 * OnChangeTrunkedNetwork and OnFormValidate copy workgroups, zones and assignments between raw and
 * virtual items for a single network ID. The other methods keep conventional channel and group
 * numbers in step and decide which assignment popup fields are enabled.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

using Types;
using Garteno.DataSchema;
using Garteno.Utilities;

using TerminalSupportSoftwareResources;

namespace Tiers.TxDmr
{
	public partial class Matrix
	{
		/// <summary>
		/// Builds the display text for one assignment record. The network name comes from the
		/// record's network ID, and the workgroup and zone names come from its virtual name fields.
		/// </summary>
		internal string FormatNetworkWorkgroupZone(Iprovider provider, IdbItem item, int recordNumber)
		{
			int networkId = item.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);
			string networkName = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId);
			string workgroupName = item.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
			string zoneName = item.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);
			return FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName);
		}

		/// <summary>
		/// Inserts the three names, in order, into a resource format string that has three
		/// placeholders.
		/// </summary>
		internal string FormatNetworkWorkgroupZone(string networkName, string workgroupName, string zoneName)
		{
			return String.Format(TerminalSupportSoftwareResources.Properties.Resources.Tk0_Dash_Tk1_Dash_Tk2, networkName, workgroupName, zoneName);
		}

		/// <summary>
		/// Loads the given network into the virtual workgroup, zone and assignment items from the
		/// raw items. OnFormValidate does the reverse copy.
		/// </summary>
		internal void OnChangeTrunkedNetwork( Iprovider provider, int newNetworkId )
		{
			TierSupport.gobjLocalTier.DmrWorkgroups.CopyRawToVirtual( provider, newNetworkId );
			TierSupport.gobjLocalTier.DmrZones.CopyRawToVirtual( provider, newNetworkId );
			TierSupport.gobjLocalTier.DmrAssignments.CopyRawToVirtual( provider, newNetworkId );
		}

		/// <summary>
		/// Passes the zone field with zoneId, and the channel-or-group field with the old and new
		/// numbers, to the item's ChangeFieldValues. Conventional channels and conventional groups
		/// share this one field.
		/// </summary>
		private void ChangeConventionalChannelOrGroupNumberInItem(IdbItem item,int zoneId,int oldNumber,int newNumber)
		{
			item.ChangeFieldValues(
				"DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE", zoneId,
				"DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP", oldNumber, newNumber);
		}


		/// <summary>
		/// Called after a channel's number has been edited. The new number and the zone are read
		/// back from the channel record in item 5, and both assignment items (171 and 2005) are
		/// then updated so their references follow the new number.
		/// </summary>
		public virtual void OnChangeConventionalChannelNumber( Iprovider provider, int oldChannelNumber, int recordNumber )
		{
			int newChannelNumber = provider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
			int zoneId = provider.Items[5].Fields["ZoneID"].get_ValueLong(recordNumber);
			ChangeConventionalChannelOrGroupNumberInItem(provider.Items[171],zoneId,oldChannelNumber,newChannelNumber);
			ChangeConventionalChannelOrGroupNumberInItem(provider.Items[2005],zoneId,oldChannelNumber,newChannelNumber);
		}

		/// <summary>
		/// Works the same way as OnChangeConventionalChannelNumber, but the new number and zone
		/// come from the group record in item 16. They are written into the same shared
		/// channel-or-group field.
		/// </summary>
		public virtual void OnChangeConventionalGroupNumber( Iprovider provider, int oldScanGroupNumber, int recordNumber )
		{
			int newScanGroupNumber = provider.Items[16].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(recordNumber);
			int zoneId = provider.Items[16].Fields["ZoneID"].get_ValueLong(recordNumber);
			ChangeConventionalChannelOrGroupNumberInItem(provider.Items[171],zoneId,oldScanGroupNumber,newScanGroupNumber);
			ChangeConventionalChannelOrGroupNumberInItem(provider.Items[2005],zoneId,oldScanGroupNumber,newScanGroupNumber);
		}

		/// <summary>
		/// Writes the edits made on the current network's virtual items back to the raw items,
		/// using the network ID that TrunkedNetworks reports as current.
		/// </summary>
		internal void OnFormValidate( Iprovider provider )
		{
			int trunkedNetworkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId( provider );

			TierSupport.gobjLocalTier.DmrWorkgroups.CopyVirtualToRaw( provider, trunkedNetworkId );
			TierSupport.gobjLocalTier.DmrZones.CopyVirtualToRaw( provider, trunkedNetworkId );
			TierSupport.gobjLocalTier.DmrAssignments.CopyVirtualToRaw( provider, trunkedNetworkId );
		}

		/// <summary>
		/// Nothing is loaded when no trunked network exists. In that case the virtual items are
		/// left as they were read.
		/// </summary>
		internal void OnPostReadProcessing( Iprovider provider )
		{
			if ( !TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists( provider ) )
				return;

			// The workgroup and zone names must be copied in from the alpha labels first, because
			// PostReadProcessSingleMatrixAssignment looks these names up by reference.
			TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider,provider.Items[170],"DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME","DSDBM_WORKGROUPS_LABEL_REF");
			TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider,provider.Items[156],"DSDBM_VIRTUAL_MATRIX_ZONE_NAME","DSDBM_MPT_DMR_ZONES_LABEL_REF");

			// assign default value of DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME, DSDBM_VIRTUAL_MATRIX_ZONE_NAME in record 1
			provider.Items[170]["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].set_ValueString(1,provider.Items[170]["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_DefaultRecordValue(1));
			// Record 1 of both the workgroup and zone name fields is reset to its default value.
			// This overwrites whatever label was just copied into that record.
			provider.Items[156]["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].set_ValueString(1,provider.Items[156]["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_DefaultRecordValue(1));

			TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider,provider.Items[171],"DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME","DSDBM_MATRIX_ELEMENT_LABEL");

			// Turns every assignment's stored references into names and values now that the labels
			// are in place.
			PostReadProcessingMatrixAssignment( provider );

			// DSDBM_CURRENT_MPT_NETWORK_ID in record 1 holds a record number in item 106, not a
			// network ID. The ID itself is read from that record.
			int idTrackerRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
			int id = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(idTrackerRecordNumber);
			OnChangeTrunkedNetwork( provider, id );
		}

		internal void OnPreWriteProcessing(Iprovider provider)
		{
			// remove dial-strings and group individuals that are no longer used
			CleanupUnusedDialStrings(provider);
			// Cleanup runs before the labels are stored and the assignments are resolved to record
			// numbers.
			CleanupUnusedGroupIndividual(provider);

			TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsToAlphaLabelItem(provider, provider.Items[170],
				"DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME","DSDBM_WORKGROUPS_LABEL_REF", dsdbm_alphaLabelType_t.LABEL_TYPE_DSDBM_WORKGROUP);

			TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsToAlphaLabelItem(provider, provider.Items[156],
				"DSDBM_VIRTUAL_MATRIX_ZONE_NAME","DSDBM_MPT_DMR_ZONES_LABEL_REF", dsdbm_alphaLabelType_t.LABEL_TYPE_DSDBM_MPT_ZONE);

			// For assignment names, a dedicated method is used that copies only unique workgroup
			// assignment labels, instead of the plain label copy used for workgroups and zones.
			TierSupport.gobjLocalTier.AlphaLabelUtil.CopyUniqueWorkgroupAssignmentLabelsToAlphaLabelItem(provider, provider.Items[171],
				"DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME","DSDBM_MATRIX_ELEMENT_LABEL", dsdbm_alphaLabelType_t.LABEL_TYPE_DSDBM_WORKGROUP_ASSIGNMENT);

			// Must run last. It resolves the edited names into references and rebuilds the look-up
			// table.
			PreWriteProcessingMatrixAssignment( provider );
		}

		/// <summary>
		/// The order of steps matters. Talkgroup individuals are sorted by identity and prefix
		/// before any assignment is resolved, so the element references written below are counted
		/// in that sorted order.
		/// </summary>
		internal void PreWriteProcessingMatrixAssignment( Iprovider provider )
		{
			// Sort MPT Talkgroup Individuals
			IdbItem talkgroupIndividualItem = provider.Items[173];
			talkgroupIndividualItem.SortValuesByField(new string[] { "DSDBM_TALKGROUP_INDIVIDUAL_IDENT", "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX" });

			IdbItem matrixAssignmentItem = provider.Items[171];

			// Each assignment record (numbered from 1) is handled in turn. Its element type
			// chooses which helper finds or creates the record it points to.
			int valueRecordNumber = 0;
			for (int i = 1; i <= matrixAssignmentItem.RecordCount; ++i)
			{
				// Reset for every record. An element type that no case handles keeps -1, so that
				// record's references are left unchanged.
				valueRecordNumber = -1;

				switch ((uimpdm_matrixElementType_t)matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(i))
				{
					case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_BASE_TYPE:
					case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE:
						valueRecordNumber = GetTalkgroupIndividualRecordNumber( provider, i );
						break;
					case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_DIAL_STRING:
						valueRecordNumber = GetDialStringRecordNumber( provider, i );
						break;
					case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CONVENTIONAL_CHANNEL:
						valueRecordNumber = GetConventionalChannelRecordNumber( provider, i );
						break;
					case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CONVENTIONAL_GROUP:
						valueRecordNumber = GetConventionalGroupRecordNumber( provider, i );
						break;
					case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CROSS_MAPPING:
						valueRecordNumber = GetCrossNetworkMappingRecordNumber( provider, i );
						break;
				}

				if (valueRecordNumber != -1)
				{
					PreWriteProcessSingleMatrixAssignment( provider, valueRecordNumber, i );
				}
			}
			// Assignments are sorted by network, workgroup and zone only after all of their
			// references are set. The look-up table built next stores assignment record numbers,
			// so it has to be built after this sort.
			matrixAssignmentItem.SortValuesByField(new string[] { "DSDBM_MATRIX_NETWORK_ID", "DSDBM_MATRIX_WORKGROUP_REF", "DSDBM_MATRIX_ZONE_REF" });

			// now we have the matrix assigments, construct the look-up table
			ConstructTalkgroupLookUpTable( provider );
		}

		/// <summary>
		/// Rebuilds item 174 as lists of assignment pointers, one list per talkgroup individual.
		/// Each talkgroup individual gets DSDBM_FIRST_ASSIGNMENT, the zero-based look-up record
		/// where its list starts, and DSDBM_ASSIGNMENT_COUNTS, the length of that list.
		/// </summary>
		public void ConstructTalkgroupLookUpTable( Iprovider provider )
		{
			IdbItem talkgroupIndividualItem = provider.Items[173];
			IdbItem assignmentLookupItem = provider.Items[174];
			IdbItem matrixAssignmentItem = provider.Items[171];
			IdbField matrixElementTypeField = matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
			IdbField matrixElementRefField = matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REF"];

			// empty the item each time we do this, as a 'lazy' way of deleting old records
			assignmentLookupItem.EmptyItem( true );

			// Talkgroup individual records are numbered from 1. Assignments refer to them by
			// zero-based DSDBM_MATRIX_ELEMENT_REF, which is why the query compares the reference
			// with the record number minus 1.
			for( int checkTalkgroupIndividualRecordNumber = 1; checkTalkgroupIndividualRecordNumber <= talkgroupIndividualItem.RecordCount; ++checkTalkgroupIndividualRecordNumber )
			{
				// Go through to find just those matrix assignments whose element ref points towards this talkgroup individual
				IEnumerable<int> matrixAssignmentWhichPointedToTalkgroupIndividual = from record in matrixAssignmentItem.RecordNumbers
																						where 
																						(
																						   matrixElementTypeField.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_BASE_TYPE
																						   ||matrixElementTypeField.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE
																						)
																						&& matrixElementRefField.get_ValueLong(record) == checkTalkgroupIndividualRecordNumber - 1
																						orderby record
																						select record;
				// When no assignment points at a talkgroup individual, nothing is added for it,
				// and its first-assignment and count fields are not written.
				if( matrixAssignmentWhichPointedToTalkgroupIndividual.Any())
				{
					// this talkgroup individual has some matrix assignments which point towards it. 
					//  Construct a link list of assignments that point at this talkgroup individual

					foreach( int potentialDmrAssignmentElementId in matrixAssignmentWhichPointedToTalkgroupIndividual )
					{
                        // Example: talkgroup individual record 2 is pointed to by assignment
                        // records 4 and 7. If the look-up item gets records 1 and 2, their
                        // pointers are 3 and 6, the first assignment is 0 and the count is 2.
                        int assignmentLookupRecordNumber = assignmentLookupItem.AddRecord();
						assignmentLookupItem.Fields["DSDBM_ASSIGNMENT_POINTER"].set_ValueLong(assignmentLookupRecordNumber, potentialDmrAssignmentElementId - 1);

						// if this is the first record we've added, then set the starting record in the talkgroup individual
						if( potentialDmrAssignmentElementId == matrixAssignmentWhichPointedToTalkgroupIndividual.First() )
						{
							talkgroupIndividualItem.Fields["DSDBM_FIRST_ASSIGNMENT"].set_ValueLong( checkTalkgroupIndividualRecordNumber, assignmentLookupRecordNumber-1 );
						}
					}

					// set the count of number of matrix assignments which point to this talkgroup - this is the count of items in the link list
					talkgroupIndividualItem.Fields["DSDBM_ASSIGNMENT_COUNTS"].set_ValueLong( checkTalkgroupIndividualRecordNumber, matrixAssignmentWhichPointedToTalkgroupIndividual.Count() );
				}
			}
		}

		/// <summary>
		/// Converts each assignment record's stored references into editable fields, one record at
		/// a time, starting at record 1.
		/// </summary>
		internal void PostReadProcessingMatrixAssignment( Iprovider provider )
		{
			IdbItem matrixAssignmentItem = provider.Items[171];
			for(int i = 1; i <= matrixAssignmentItem.RecordCount; ++i )
			{
				PostReadProcessSingleMatrixAssignment( provider, i );
			}
		}

		/// <summary>
		/// Returns the first workgroup or zone label that is not already used in item 2007 (for
		/// workgroups) or item 2006 (for zones), in the order of the candidate list. If every
		/// candidate is in use, First() throws InvalidOperationException.
		/// </summary>
		private string GetNextDimensionalMemberDefaultName( Iprovider provider, MatrixDimension dimension )
		{
			int targetItemIndex = dimension == MatrixDimension.WORKGROUP ? 2007 : 2006;
			string targetFieldName = dimension == MatrixDimension.WORKGROUP ? "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" : "DSDBM_VIRTUAL_MATRIX_ZONE_NAME";
			var potentialNames = new List<string>();
			potentialNames.AddRange( dimension == MatrixDimension.WORKGROUP ? _listOfWorkgroupLabels : _listOfZoneLabels );

			var labelField = provider.Items[targetItemIndex].Fields[targetFieldName];
			var existingLabelsInUse = from record in labelField.RecordNumbers
									  select labelField.get_ValueString( record );

			// Except also drops duplicate candidates. The result is the earliest candidate label
			// that appears nowhere in the name field.
			return potentialNames.Except( existingLabelsInUse ).First();
		}


		/// <summary>
		/// Decides whether a popup field is enabled, based on the element type of the assignment
		/// record in item 2005. The uiid argument must be one of the field names listed here; any
		/// other name throws ArgumentOutOfRangeException.
		/// </summary>
		public bool ShouldAssignmentPopupFieldBeEnabled( Iprovider provider, int recordNumber, string uiid )
		{
			IdbItem matrixElementItem = provider.Items[2005];

			uimpdm_matrixElementType_t matrixElementType = (uimpdm_matrixElementType_t)matrixElementItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);

			if( uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME" )
			{
				// The workgroup and zone names are never enabled in the popup, whatever the
				// element type.
				return false;
			}
			else if( uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT" )
			{
				return matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_BASE_TYPE || matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE;
			}
			else if( uiid == "DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER" )
			{
				// The record number in the network tracker is read from record 1 of item 1107. It
				// then selects which network's dialling scheme and fleet group number are checked.
				int idTrackerRecordNumber = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

				// The MPT1343 number is enabled only under the traditional 1343 dialling scheme.
				// For RCGA talkgroup individuals it also needs a non-zero fleet group number. Base
				// talkgroup individuals need nothing more.
				if( matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE && provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(idTrackerRecordNumber) == (int)mpt_diallingScheme_t.MPT_TRADITIONAL_1343 )
				{
					return provider.get_Field("DSDBM_MPT_FLEET_GROUP_NUMBER").get_ValueLong(idTrackerRecordNumber) != 0;
				}
				else if( matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_BASE_TYPE && provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(idTrackerRecordNumber) == (int)mpt_diallingScheme_t.MPT_TRADITIONAL_1343 )
				{
					return true;
				}
				else
				{
					return false;
				}
			}
			else if( uiid == "DSDBM_MATRIX_ELEMENT_RCGA" )
			{
				return matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE;
			}
			else if( uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING" )
			{
				return matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_DIAL_STRING;
			}
			else if( uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP" )
			{
				return matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CONVENTIONAL_CHANNEL || matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CONVENTIONAL_GROUP;
			}
			else if( uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE" )
			{
				return matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CROSS_MAPPING;
			}
			else
			{
				throw new ArgumentOutOfRangeException( "uiid", String.Format( "uiid {0} is not a recognized assignment popup field", uiid ) );
			}
		}

		/// <summary>
		/// Resolves one assignment's workgroup and zone names within its own network to records in
		/// items 170 and 156. It then stores these references, together with valueRecordNumber, as
		/// zero-based values.
		/// </summary>
		private void PreWriteProcessSingleMatrixAssignment( Iprovider provider, int valueRecordNumber, int recordNumber )
		{
			IdbItem virtualMatrixAssignmentItem = provider.Items[171];
			int networkId = virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);

			IdbItem workgroupsVirtualItem = provider.Items[170];
			int workgroupVirtualRecordNumber = workgroupsVirtualItem.FindMatch( new string[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
			                                                                     new object[]
			                                                                     	{
			                                                                     		networkId,
			                                                                     		virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString( recordNumber )
			                                                                     	}, MatchType.Exact );

			IdbItem zoneVirtualItem = provider.Items[156];
			int zoneVirtualRecordNumber = zoneVirtualItem.FindMatch( new string[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
			                                                          new object[]
			                                                          	{
			                                                          		networkId,
			                                                          		virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString( recordNumber )
			                                                          	}, MatchType.Exact );

			// FindMatch results below 1 are treated as "not found". If either name is missing,
			// none of the three references is written, and the record keeps the references it had
			// before.
			if( workgroupVirtualRecordNumber > 0 && zoneVirtualRecordNumber > 0 )
			{
				// Example: the workgroup is found at record 3, the zone at record 1 and the value
				// at record 5. The stored references become 2, 0 and 4.
				virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"].set_ValueLong( recordNumber, workgroupVirtualRecordNumber - 1 );
				virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ZONE_REF"].set_ValueLong( recordNumber, zoneVirtualRecordNumber - 1 );
				virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REF"].set_ValueLong( recordNumber, valueRecordNumber - 1 );
			}
		}

		/// <summary>
		/// The reverse of PreWriteProcessSingleMatrixAssignment. Each stored zero-based reference
		/// has 1 added to reach the record it names, and the editable fields are filled from that
		/// record.
		/// </summary>
		private void PostReadProcessSingleMatrixAssignment( Iprovider provider, int recordNumber )
		{
			IdbItem virtualMatrixAssignmentItem = provider.Items[171];

			virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].set_ValueString( recordNumber, provider.Items[170].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString( virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"].get_ValueLong( recordNumber ) + 1 ) );
			virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].set_ValueString( recordNumber, provider.Items[156].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString( virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ZONE_REF"].get_ValueLong( recordNumber ) + 1 ) );

			// What this record number refers to depends on the element type. It is a talkgroup
			// individual, a dial string, a conventional channel or group, or another assignment
			// record in this same item.
			int valueRecordNumber = virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REF"].get_ValueLong( recordNumber ) + 1;

			switch ((uimpdm_matrixElementType_t)virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber))
			{
				case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_BASE_TYPE:
				case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE:

					// The flag was set by GetTalkgroupIndividualRecordNumber when the prefix and
					// identity were entered directly. In that case they are copied back as they
					// are. Otherwise the MPT1343 number is rebuilt from the identity.
					if( virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT"].get_ValueLong( recordNumber ) == 1 )
					{
						virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].set_ValueLong( recordNumber, provider.Items[173].Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong( valueRecordNumber ) );
						virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].set_ValueLong( recordNumber, provider.Items[173].Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong( valueRecordNumber ) );
					}
					else
					{
						int networkId = virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong( recordNumber );
						int idTrackerRecordNumber = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].FindLong( networkId );

						int identity = provider.Items[173].Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong( valueRecordNumber );
						int groupOrIndividualNum = 0;
						uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong( recordNumber );

                        if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_RCGA_TYPE)
                        {
							// The number is worked out from the identity using the network's
							// settings. A group number is used for RCGA types and an individual
							// number for base types.
							groupOrIndividualNum = TierSupport.gobjLocalTier.TrunkedNetworks.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(provider, identity, idTrackerRecordNumber);
                        }
                        else if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_TALKGROUP_INDIVIDUAL_BASE_TYPE)
                        {
							groupOrIndividualNum = TierSupport.gobjLocalTier.TrunkedNetworks.GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(provider, identity, idTrackerRecordNumber);
                        }

						virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].set_ValueLong( recordNumber, groupOrIndividualNum );
					}
					break;
				case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_DIAL_STRING:
                    virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].set_ValueString(recordNumber, provider.Items[172].Fields["DSDBM_DIAL_STRING"].get_ValueString(valueRecordNumber));
					break;
				case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CONVENTIONAL_CHANNEL:
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].set_ValueLong( recordNumber, provider.Items[7].Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong( valueRecordNumber ) );
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].set_ValueLong( recordNumber, provider.Items[7].Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong( valueRecordNumber ) );
					break;
				case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CONVENTIONAL_GROUP:
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].set_ValueLong( recordNumber, provider.Items[1016].Fields["ZoneID"].get_ValueLong( valueRecordNumber ) );
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].set_ValueLong( recordNumber, provider.Items[1016].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong( valueRecordNumber ) );
					break;
				case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_TYPE_VALUE_CROSS_MAPPING:
					// A cross-mapping points at another assignment record in this item. The
					// network ID, workgroup name and zone name are read from that target record's
					// own references.
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].set_ValueLong( recordNumber, virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong( valueRecordNumber ) );
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].set_ValueString( recordNumber, provider.Items[170].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString( virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"].get_ValueLong( valueRecordNumber ) + 1 ) );
					virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].set_ValueString( recordNumber, provider.Items[156].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString( virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ZONE_REF"].get_ValueLong( valueRecordNumber ) + 1 ) );
					break;
			}
		}

		/// <summary>
		/// Finds the talkgroup individual that matches this assignment, or adds a new one, and
		/// returns its record number counting from 1. It also records which form was entered by
		/// setting DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT.
		/// </summary>
		private int GetTalkgroupIndividualRecordNumber( Iprovider provider, int matrixZoneWorkgroupRecordNumber )
		{
			IdbItem virtualMatrixAssignmentItem = provider.Items[171];
			int talkgroupNumber = virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].get_ValueLong( matrixZoneWorkgroupRecordNumber );
			int prefix = 0;
			int ident = 0;

			// An MPT1343 number of zero means the prefix and identity were entered directly. The
			// flag is set to 1 so post-read restores those values and not a number.
			if( talkgroupNumber == 0 )
			{
				prefix = virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong( matrixZoneWorkgroupRecordNumber );
				ident = virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong( matrixZoneWorkgroupRecordNumber );
				virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT"].set_ValueLong( matrixZoneWorkgroupRecordNumber, 1 );
			}
			else
			{
				int networkId = virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong( matrixZoneWorkgroupRecordNumber );
				int idTrackerRecordNumber = provider.Items[106].Fields["DSDBM_MPT_NETWORKS_ID"].FindLong( networkId );

				// With a non-zero number, the prefix comes from the network, and the identity is
				// worked out from the number and the element type. The flag is set to 0.
				prefix = TierSupport.gobjLocalTier.TrunkedNetworks.GetMPT1327PrefixForMPT1343Network( provider, idTrackerRecordNumber );

				uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong( matrixZoneWorkgroupRecordNumber );
				ident = TierSupport.gobjLocalTier.Matrix.GetMpt1327Ident( provider, talkgroupNumber, idTrackerRecordNumber, elementType );

				virtualMatrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT"].set_ValueLong( matrixZoneWorkgroupRecordNumber, 0 );
			}

			// Prefix and identity together must match exactly. Assignments with equal prefix and
			// identity share one talkgroup individual record.
			int talkgroupIndividualRecordNumber = provider.Items[173].FindMatch( new[]
				 {"DSDBM_TALKGROUP_INDIVIDUAL_PREFIX", "DSDBM_TALKGROUP_INDIVIDUAL_IDENT"}, new
					object[]
						{
							prefix,
							ident
						}, MatchType.Exact );

			// When no record matches, a new one is added holding this prefix and identity, and the
			// new record's number is returned.
			if (talkgroupIndividualRecordNumber < 1)
			{
				IdbItem talkgroupIndividualItem = provider.Items[173];
				talkgroupIndividualRecordNumber = talkgroupIndividualItem.AddRecord();
				talkgroupIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].set_ValueLong( talkgroupIndividualRecordNumber, prefix );
				talkgroupIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].set_ValueLong( talkgroupIndividualRecordNumber, ident );
			}

			return talkgroupIndividualRecordNumber;
		}

		/// <summary>
		/// Returns the record in item 172 whose dial string exactly equals the assignment's dial
		/// string, counting from 1. If none exists, a record with that string is added, so equal
		/// dial strings share one record.
		/// </summary>
		private int GetDialStringRecordNumber( Iprovider provider, int indexInVirtual )
		{
			IdbItem virtualMatrixAssignmentItem = provider.Items[171];
			string dialString = virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString( indexInVirtual );

			int dialStringRecordNumber = provider.Items[172].FindMatch( new[]
				 {"DSDBM_DIAL_STRING"}, new
					object[]
						{
							dialString
						}, MatchType.Exact );

			if (dialStringRecordNumber < 1)
			{
				dialStringRecordNumber = provider.Items[172].AddRecord();
				provider.Items[172].Fields["DSDBM_DIAL_STRING"].set_ValueString( dialStringRecordNumber, dialString );
			}

			return dialStringRecordNumber;
		}
	}
}
