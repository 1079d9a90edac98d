using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Microsoft.VisualBasic;
using Types;

namespace Tiers.Tx9100
{
	/// <summary>
	/// Summary description for the implementation of providerOwner for the Tx9100 tier.
	/// </summary>
	public class Tx9100ProvOwn : IproviderOwner
	{
		#region "Declarations"

		// Index of the APCO annunciator in the annunciator list.
		private const int ApcoAnnunciatorIndex = 15;

		private Itier _primaryTier;

		private Itier _delegateTier;

		#endregion

		#region "Public Methods"

		/// <summary>
		/// Run transfer backwards compatibility on the specified key (input if a input key, output if an output key) 
        /// <para>in the source provider and write it to the same key in the destination provider.</para>
		/// </summary>
		/// <param name="tier">The destination tier</param>
		/// <param name="sourceKey">The key being processed in the source provider.</param>
		/// <param name="sourceProvider">The source provider.</param>
		/// <param name="destKey">The key being processed in the destination provider.</param>
		/// <param name="destProvider">The destination provider.</param>
		/// <param name="lastBackwardsCompatibilityCall">
        /// Flags if this is the last call to run backwards compatibility for these versions.
        /// <para>This lets the tier potentially perform some type of clean up operations.</para>
		/// </param>
		/// <returns>Returns true the provider is successfully updated, false otherwise.</returns>
		/// <remarks>This will contain the code for the Transfer Backwards Compatibility</remarks>
		public bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall)
		{
			return BackwardsCompatibility.RunBackwardsCompatibility(tier, sourceKey, sourceProvider, destKey, destProvider, lastBackwardsCompatibilityCall);
		}


		/// <summary>
		/// Gets a represntive string that describes the band of the tier
		/// </summary>
		/// <param name="provider">The provider</param>
		/// <returns>A string that explains the band of the tier</returns>
		public string GetBandDesc(Iprovider provider)
		{
			// Band_t9k is the name of the field that holds the band of the Tx9100 tier
			int intBand = provider.get_Field("Band_t9k").get_ValueLong(1);
			// Strings.Left keeps only the first two characters of the display text. A shorter text
			// is returned whole, without an exception.
			return Strings.Left(T8100.mod9000BandLimits.GetBandLimitsByBandEnum(intBand).Display, 2);
		}

		/// <summary>
		/// Appropriately populates a combo box based on its UIID
		/// </summary>
		/// <param name="provider">The current provider.</param>
		/// <param name="uiid">The UIID of the combobox</param>
		/// <param name="recordNumber">The current record number</param>
		/// <param name="comboItems">The combo items to add the information to.</param>
		/// <returns>True if the combobox items were successfully retrieved and False otherwise.</returns>
		public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
		{
			// The field is looked up by the UIID. The mapping ID it carries, not the UIID text,
			// picks which tier fills the list.
			int intMappingID = 0;

			intMappingID = provider.get_Field(uiid).MappingID; // the range of Tx9100 specific mapping ID's is 700-799

			// Mapping IDs from 700 to 799 inclusive belong to this tier and go to the tier's own
			// combo item builder. Any other ID goes to the delegate tier. The same range test
			// appears in TransformFromUI and TierByMappingID, so all three must change together.
			if ((intMappingID >= 700) & (intMappingID <= 799))
			{
				return Tx9100ComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
			}
			else
			{
				return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
			}
		}

		/// <summary>
		/// Modifies the combo items by UI ID.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="uiid">The UIID.</param>
		/// <param name="recordNumber">The record number.</param>
		/// <param name="comboItems">The combo items.</param>
		public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
		{
			// Check what the uiid actually is and act accordingly, otherwise delegate to another tier
			switch (uiid.ToUpper(CultureInfo.InvariantCulture))
			{
				case "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID":
				case "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID":	// Tx9100 Modification #8
					// These list-set pickers get a zero entry in front of the real items. A stored
					// value of 0 then still has an item to show.
					comboItems.InsertZero();
					break;

				case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE":
				case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE":
				case "DSDBM_BCD_ZONE":
					// Zone pickers always get an empty first entry, so a record with no zone
					// picked still shows a valid selection.
					comboItems.InsertEmpty();
					break;

				case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL":
				case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL":
				case "DSDBM_BCD_CHANNEL":
					// The channel lists depend on the chosen zone and can come back empty. An
					// empty entry is added only then, so a filled list keeps its first real
					// channel.
					if (comboItems.Count == 0)
					{
						comboItems.InsertEmpty();
					}
					break;

				case "DSDBM_3WAY_SCANNING_ZONEID":
					// The zero entry is left out when the selector assignment in item 220 for this
					// record is 5. For any other assignment, 0 is offered.
					if (provider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(recordNumber) != 5)
					{
						comboItems.InsertZero();
					}
					break;

				case "DSDBM_3WAY_SCANNING_GROUP_NUMBER":
					// Zero is added only when no scan group exists to pick from, so the picker is
					// never left with nothing.
					if (comboItems.Count == 0)
					{
						comboItems.InsertZero();
					}
					break;

				case "DSDBM_53_ZONE_ID":
				case "DSDBM_53_CHANNEL_NUMBER":
					TierSupport.gobjLocalTier.Emergency.ModifyEmergencyComboItems(provider, uiid, recordNumber, comboItems);
					break;

				case "DSDBM_CHANNEL_TALKGROUP_ID":
					TierSupport.gobjLocalTier.TalkGroups.ModifyChannelTalkgroupComboItems(provider, recordNumber, comboItems);
					break;

				case "DATACCDIPORT":
				case "GPSSERIALPORT":
				case "DSDBM_RADIO_LOGGING_PORT":
					TierSupport.gobjLocalTier.SerialPortSettings.ModifyTcpIpPortComboItems(provider, comboItems);
					break;

				// UIIDs not named above keep whatever the delegate tier does with them.
				default:	// not handled by this tier, so delegate
					_delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
					break;
			}
		}

		/// <summary>
		/// Gets the relationships by UI ID.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="foreignKeyUiid">The foreign key UIID.</param>
		/// <param name="foreignKeyRecordNumber">The foreign key record number.</param>
		/// <returns></returns>
		public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
		{
			// Matching is case-insensitive, as in ModifyComboItemsByUiid. A UIID with no case here
			// is resolved by the delegate tier.
			switch (foreignKeyUiid.ToUpper(CultureInfo.InvariantCulture))
			{
				case "DSDBM_APCO_TRUNKED_SITE_LIST_ID":
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.SiteLists_t9k, "DSDBM_APCO_SITELIST_SET_ID", "DSDBM_APCO_SITE_LIST_VFIELD_LABEL", false);

				case "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID":	// Tx9100 Modification #8
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.ControlChannelFreqListTable1_t9k, "DSDBM_APCO_CONTROL_CHANNEL_LIST_ID", "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL", false);

				case "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID":
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.PhoneCallLists_t9k, "DSDBM_APCO_PHONE_CALLLIST_SET_ID", "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL", false);

				case "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID":
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.MessageLists_t9k, "DSDBM_APCO_MESSAGELIST_SET_ID", "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL", false);

				case "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID":		// Tx9100 Modification #8
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.NATLists_t9k, "DSDBM_NAT_LIST_SET_ID", "DSDBM_NAT_LIST_SET_VFIELD_LABEL", false);

				case "DSDBM_NETWORK_APCO_LONEWORKER_STATUS":
					return TierSupport.gobjLocalTier.StatusSendOptions.GetChildStatusRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_STARTUP_ZONE_ID":
					return TierSupport.gobjLocalTier.Startup.GetStartUpZoneRelationship(provider);

				case "DSDBM_53_ZONE_ID":
					return TierSupport.gobjLocalTier.Emergency.GetEmergencyZoneRelationship();

				case "DSDBM_HOME_ZONE_ID":
				case "DSDBM_PRESET_ZONE_ID":
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.Zone_t9k, "ZoneId", "ZoneLabel", true);

				case "DSDBM_BCD_ZONE":
					return TierSupport.gobjLocalTier.ProgIO.GetBcdZoneRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_STARTUP_GROUP_UI":
					return TierSupport.gobjLocalTier.Startup.GetStartUpGroupRelationship(provider);

				case "DSDBM_53_CHANNEL_NUMBER":
					return TierSupport.gobjLocalTier.Emergency.GetEmergencyChannelRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_HOME_CHANNEL_NR":
					return TierSupport.gobjLocalTier.Channels.GetChannelInCurrentZoneRelationship(provider, "DSDBM_HOME_ZONE_ID", foreignKeyRecordNumber, true);

				case "DSDBM_PRESET_CHANNEL_NR":
					return TierSupport.gobjLocalTier.Channels.GetChannelInCurrentZoneRelationship(provider, "DSDBM_PRESET_ZONE_ID", foreignKeyRecordNumber, true);

				case "DSDBM_BCD_CHANNEL":
					return TierSupport.gobjLocalTier.Channels.GetChannelInCurrentZoneStringRelationship(provider, "DSDBM_BCD_ZONE", foreignKeyRecordNumber, true);

				case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE":
					return TierSupport.gobjLocalTier.TalkGroups.GetFailsoftZonesRelationship();

				case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL":
					return TierSupport.gobjLocalTier.TalkGroups.GetFailsoftChannelsRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE":
					return TierSupport.gobjLocalTier.TrunkedNetwork.GetDynamicZonesRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL":
					return TierSupport.gobjLocalTier.TrunkedNetwork.GetDynamicChannelsRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_16_WAY_POINTER_1":
					// The pointer can refer to either a channel or a group, so both tables are
					// merged into one relationship.
					CombinedForeignKeyRelationship objCombined = new CombinedForeignKeyRelationship();
					objCombined.AddRelationship(new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.Channel_t9k, "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", true));
					objCombined.AddRelationship(new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.Group_t9k, "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", true));
					return objCombined;

				case "DSDBM_3WAY_SCANNING_ZONEID":
					return TierSupport.gobjLocalTier.ThreeWaySelectors.GetThreeWayScanningZoneRelationship();

				case "DSDBM_3WAY_SCANNING_GROUP_NUMBER":
					return TierSupport.gobjLocalTier.ThreeWaySelectors.GetThreeWayScanningGroupRelationship();

				case "DSDBM_3WAY_SWITCH_VALUE_A":
				case "DSDBM_3WAY_SWITCH_VALUE_B":
				case "DSDBM_3WAY_SWITCH_VALUE_C":
					return new ForeignKeyRelationship(Garteno.DataSchema.dsdbm_items_main.Zone_t9k, "ZoneId", "ZoneLabel", true);

				case "DSDBM_GROUP_CHANNEL_ZONE_ID":
					return TierSupport.gobjLocalTier.ScanGroups.GetMemberZoneRelationship(provider, foreignKeyRecordNumber);

				case "DSDBM_GROUP_CHANNEL_NR":
					// The member can be a channel in the chosen zone or a vote group from either
					// group table. All three sources are combined, in this order.
					CombinedForeignKeyRelationship objCombinedKey = new CombinedForeignKeyRelationship();

					objCombinedKey.AddRelationship(TierSupport.gobjLocalTier.ScanGroups.GetMemberChannelRelationship(provider, "DSDBM_GROUP_CHANNEL_ZONE_ID", foreignKeyRecordNumber));
					objCombinedKey.AddRelationship(TierSupport.gobjLocalTier.ScanGroups.GetMemberVoteGroupRelationship(provider, Garteno.DataSchema.dsdbm_items_main.Group_t9k, foreignKeyRecordNumber));
					objCombinedKey.AddRelationship(TierSupport.gobjLocalTier.ScanGroups.GetMemberVoteGroupRelationship(provider, Garteno.DataSchema.dsdbm_items_main.Group_t9k2, foreignKeyRecordNumber));

					return objCombinedKey;

				case "DSDBM_PRIORITY_1CHANNEL_ZONE_ID":
				case "DSDBM_PRIORITY_2CHANNEL_ZONE_ID":
					// Both priority zone pickers share one lookup with the flag set to true. The
					// preset TX zone below uses the same lookup with false.
					return TierSupport.gobjLocalTier.ScanGroups.GetPresetPriorityZoneRelationship(provider, true, foreignKeyRecordNumber);

				case "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID":
					return TierSupport.gobjLocalTier.ScanGroups.GetPresetPriorityZoneRelationship(provider, false , foreignKeyRecordNumber);

				case "PRIORITY1CHANNEL_T9K":
					return TierSupport.gobjLocalTier.ScanGroups.GetPresetPriorityChannelRelationship(provider, "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", foreignKeyRecordNumber, true);

				case "PRIORITY2CHANNEL_T9K":
					return TierSupport.gobjLocalTier.ScanGroups.GetPresetPriorityChannelRelationship(provider, "DSDBM_PRIORITY_2CHANNEL_ZONE_ID", foreignKeyRecordNumber, true);

				case "SCANPRESETTXCHANNEL_T9K":
					// The preset TX channel passes false, matching the false given for its zone
					// picker, so the zone and channel lists agree.
					return TierSupport.gobjLocalTier.ScanGroups.GetPresetPriorityChannelRelationship(provider, "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", foreignKeyRecordNumber, false);

				default: // not handled by this tier, so delegate
					return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
			}
		}

		/// <summary>
		/// Gets the current frequency ranges.
		/// </summary>
		/// <param name="rxMin">The rx min.</param>
		/// <param name="rxMax">The rx max.</param>
		/// <param name="txMin">The tx min.</param>
		/// <param name="txMax">The tx max.</param>
		/// <param name="divisor">The divisor.</param>
		public void GetCurrentFrequencyRanges(ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor)
		{
			int band = 0;
			// The band is read from record 1 of the current provider, not from a provider passed
			// in by the caller.
			band = _primaryTier.CurrentProvider.get_Field("Band_t9k").get_ValueLong(1);

			this.GetFrequencyRanges(ref band, ref rxMin, ref rxMax, ref txMin, ref txMax, ref divisor);
		}

		/// <summary>
		/// Get frequency ranges
		/// </summary>
		/// <param name="band">The band</param>
		/// <param name="rxMin">rx low</param>
		/// <param name="rxMax">rx high</param>
		/// <param name="txMin">tx low</param>
		/// <param name="txMax">tx high</param>
		/// <param name="divisor">divider</param>
		public void GetFrequencyRanges(ref int band, ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor)
		{
			T8100.ChanBandLimits objBandLimits;

			// The band limits are cloned, so nothing read here can write back into the shared band
			// table.
			objBandLimits = T8100.mod9000BandLimits.GetBandLimitsByBandEnum(band).Clone();

			// RX and TX get the same band minimum and maximum. This tier keeps no separate
			// transmit range.
			rxMin = objBandLimits.FreqMin;
			rxMax = objBandLimits.FreqMax;
			txMin = objBandLimits.FreqMin;
			txMax = objBandLimits.FreqMax;
			divisor = objBandLimits.Divisor;
			return;
		}

		/// <summary>
		/// Initializes the provider owner tier.
		/// </summary>
		/// <param name="tier">The provider owner's tier.</param>
		/// <param name="delegateTier">The tier that will delegate to this.</param>
		public void Initialize(Itier tier, Itier delegateTier)
		{
			// This must run before any other member, because every delegated call uses
			// _delegateTier without a null check.
			_primaryTier = tier;
			_delegateTier = delegateTier;
			return;
		}

		/// <summary>
		/// The method is called after a new item has been added to the specific grid.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="gridId">The grid id.</param>
		/// <returns></returns>
		public bool PostAddProcessing(Iprovider provider, string gridId)
		{
			return Tx9100PostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, provider, gridId);
		}

		/// <summary>
		/// Performs post insert processing.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="gridId">The grid id.</param>
		/// <param name="recordNumber">The record number.</param>
		/// <returns></returns>
		public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
		{
			return Tx9100PostAddProcessing.CheckInsertedRecord(_primaryTier, _delegateTier, provider, gridId, recordNumber);
		}


		/// <summary>
		/// Performs post delete processing.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="gridId">The grid id.</param>
		/// <param name="uiid">The user interface id.</param>
		/// <param name="deletedRecordNumber">The deleted record number.</param>
		/// <returns></returns>
		public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
		{
			return Tx9100PostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, provider, gridId, uiid, deletedRecordNumber);
		}


		/// <summary>
		/// Performs post read processing.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="tierName">Name of the tier.</param>
		public void PostReadProcessing(Iprovider provider, string tierName)
		{
			// XPATransferCodeGenHelperBegin
			int siteListCount = 0;
			int callListCount = 0;
			// The list counts are read before the delegate runs its post-read step, so they hold
			// the values as read from the radio.
			siteListCount = provider.Items[7].RecordCount;
			callListCount = provider.Items[5].RecordCount;
			// The delegate tier runs first. This tier's adjustments are applied on top of its
			// results.
			_delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);

			// Control-head data is mapped before the feature handlers run, so they see the merged
			// values.
			MapFromControlHead(provider);

			TierSupport.gobjLocalTier.TalkGroups.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.PhoneCallLists.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.SiteLists.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.MessageLists.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.ChannelProfile.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.TrunkedNetwork.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.RepeaterNetwork.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.ScanGroups.OnPostReadProcessing(_primaryTier);

			TierSupport.gobjLocalTier.TwoToneSignalling.CorrectTwoToneConfiguration(this._primaryTier);


			// GPSPollResponseChannelType internally hold the value 1 meaning that it is hidden in the UI.  On transfer to CH we Hide the other values
			//       which are unsupported by FM GPS Polling - but need to reset the initial 1 value to 0.
			_primaryTier.CurrentProvider.get_Field("69.GPSPollResponseChannelType").set_ValueLong(1, 0);
			TierSupport.gobjLocalTier.DTMF.OnPostReadProcessing(_primaryTier);
			TierSupport.gobjLocalTier.DatabaseLog.PopulateVirtualLogItem(_primaryTier);
			TierSupport.gobjLocalTier.TrunkedNetwork.ReadAlternateNacFromRaw(_primaryTier.CurrentProvider);
			TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(_primaryTier.CurrentProvider.Items[69], "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS");
			// XPATransferCodeGenHelperEnd

		}


		/// <summary>
		/// Performs the pre write processing.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="tierName">Name of the tier.</param>
		public void PreWriteProcessing(Iprovider provider, string tierName)
		{
			// XPATransferCodeGenHelperBegin
			int siteListCount = 0;
			int callListCount = 0;
			siteListCount = provider.Items[7].RecordCount;
			callListCount = provider.Items[5].RecordCount;
			// On write the delegate again runs first. Control-head mapping is done last so it
			// copies the final main values.
			_delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);
			TierSupport.gobjLocalTier.TalkGroups.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.PhoneCallLists.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.SiteLists.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.MessageLists.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.Channels.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.ChannelProfile.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.TrunkedNetwork.OnPrewriteProcessing(_primaryTier);
			// This runs after the trunked network pre-write step and before scan groups, which
			// keeps the existing order.
			SetApcoAnnunciators();
			TierSupport.gobjLocalTier.ScanGroups.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.Encryption.OnPrewriteProcessing(_primaryTier);
			TierSupport.gobjLocalTier.Menu.CopyAllCustomMenuTitles(_primaryTier.CurrentProvider);
			TierSupport.gobjLocalTier.TrunkedNetwork.WriteAlternateNacToRaw(_primaryTier.CurrentProvider);
			TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(_primaryTier.CurrentProvider.Items[69], "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS");
			// XPATransferCodeGenHelperEnd
			MapToControlHead(provider);
		}


		/// <summary>
		/// Transforms from UI.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="field">The field.</param>
		/// <param name="recordNumber">The record number.</param>
		/// <returns></returns>
		public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
		{
			int intMappingID = 0;
			intMappingID = field.MappingID; // the range of Tx9100 specific mapping ID's is 700-799

			if ((intMappingID >= 700) & (intMappingID <= 799))
			{
				return Tx9100TransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
			}
			else
			{
				return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);
			}
		}


		/// <summary>
		/// Transforms to UI.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="field">The field.</param>
		/// <param name="recordNumber">The record number.</param>
		/// <returns></returns>
		public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
		{
			// Unlike TransformFromUI there is no mapping ID check here. Every field goes through
			// this tier's transform.
			return Tx9100TransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
		}

		#endregion

		#region "Private Methods"
		private void MapFromControlHead(Iprovider provider)
		{
			// With one partition there is no separate control head, so nothing is mapped.
			if (provider.colPartitions.Count > 1)//Only required to do the below if there is more than one partition
			{
				TierSupport.gobjLocalTier.ControlHead.MapUIPrefsFromControlHead(provider);

				// Only the Startup and Basic items are mapped, together with the UI preferences.
				TierSupport.gobjLocalTier.ControlHead.MapItemFromControlHead(provider, Garteno.DataSchema.dsdbm_items_head.Startup, default(Garteno.DataSchema.dsdbm_items_main), false);

				TierSupport.gobjLocalTier.ControlHead.MapItemFromControlHead(provider, Garteno.DataSchema.dsdbm_items_head.Basic, default(Garteno.DataSchema.dsdbm_items_main), false);
			}
		}


		private void MapToControlHead(Iprovider provider)
		{
			if (provider.colPartitions.Count > 1)//Only required to do the below if there is more than one partition
			{
				TierSupport.gobjLocalTier.ControlHead.MapUIPrefsToControlHead(provider);

				TierSupport.gobjLocalTier.ControlHead.MapItemToControlHead(provider, Garteno.DataSchema.dsdbm_items_main.Startup, default(Garteno.DataSchema.dsdbm_items_head), false);

				TierSupport.gobjLocalTier.ControlHead.MapItemToControlHead(provider, Garteno.DataSchema.dsdbm_items_main.Basic, default(Garteno.DataSchema.dsdbm_items_head), false);
			}

		}


		/// <summary>
		/// Only record index 15 changes, and only for a portable tier name. The record number
		/// passed is i + 1 because records are numbered from 1, so index 15 is record 16.
		/// </summary>
		private bool SetApcoAnnunciators()
		{
			// When item 3 has 15 records or fewer, the loop never reaches the index and nothing
			// changes.
			for (int i = 0; i <= _primaryTier.CurrentProvider.Items[3].RecordCount - 1; i++)
			{
				if (i == ApcoAnnunciatorIndex && XpaCore.CommonGlobals.IsPortableTier(_primaryTier.CurrentTierInfo.TierName))
				{
					// When acting like a HH the APCO announciator must be relabled [ODT1]
					_primaryTier.CurrentProvider.Items[3].Fields["AnnunciatorNumber"].set_ValueLong(i + 1, 7);
				}
			}

			return true;
		}


		/// <summary>
		/// Moves the record up by grid id.
		/// </summary>
		/// <param name="gridId">The grid id.</param>
		/// <param name="currentRow">The current row.</param>
		public void MoveRecordUpByGridId(string gridId, int currentRow)
		{
			switch (gridId)
			{
				case "Zones":
					XpaCore.CommonTier.Zones zones = new XpaCore.CommonTier.Zones();
					// The zone moves to the row above. Whether row 0 is allowed is left to
					// MoveZone.
					zones.MoveZone(_primaryTier.CurrentProvider, _primaryTier.Messenger, currentRow, currentRow - 1);
					break;
				default:
					// Unlike the other methods, a missing delegate is checked for here, so unknown
					// grids are ignored.
					if (_delegateTier != null)
					{
						_delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
					}
					break;
			}
		}


		/// <summary>
		/// Moves the record down by grid id.
		/// </summary>
		/// <param name="gridId">The grid id.</param>
		/// <param name="currentRow">The current row.</param>
		public void MoveRecordDownByGridId(string gridId, int currentRow)
		{
			switch (gridId)
			{
				case "Zones":
					XpaCore.CommonTier.Zones zones = new XpaCore.CommonTier.Zones();
					// The zone moves to the row below. Whether the last row is allowed is left to
					// MoveZone.
					zones.MoveZone(_primaryTier.CurrentProvider, _primaryTier.Messenger, currentRow, currentRow + 1);
					break;
				default:
					if (_delegateTier != null)
					{
						_delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
					}
					break;
			}
		}

		#endregion
	}
}
