/*
 * Holds the zone rules for the editor: deleting a zone is vetted and its references cleaned up,
 * channel frequencies and hidden-channel settings are checked, and zone counts are checked against
 * a target database limit. OnValidateDeleteZone runs the hard refusals first, then asks for
 * confirmations. Only after the delegate tier has deleted the record does it clear the virtual
 * talkgroup fields that pointed at the zone. OnPostDeleteProcessingZone then lets key settings,
 * emergency settings and the delegate tier react. The checks report through the tier's Messenger
 * and return false to stop the operation.
 */
namespace Tiers.Tx9100
{
	using Tiers.T8200;
    using System.Collections.Generic;
	using Microsoft.VisualBasic;
	using System;
	using XpaCore;
	using System.Linq;
	using TerminalSupportSoftwareResources;
	using ComVectorLib1;
	using Types;
		
	public class Zones : clsZones
	{

        /// <summary>
        /// CurrentZoneNr is actually the index of the zone in its list as an index/record in some vector.
        /// </summary>
        public int GetCurrentZoneId(Types.Iprovider provider)
        {
            int indexZoneId = provider.Items[1107].Fields["CurrentZoneNr"].get_ValueLong(1);
            // The value from record 1 of item 1107 is used directly as a record number into item
            // 1119, e.g. 3 returns the ZoneID stored in record 3.
            return provider.Items[1119].Fields["ZoneID"].get_ValueLong(indexZoneId);
        }
		
        /// <summary>
        /// Returns false to cancel the deletion. Both refusals come before either Yes/No prompt,
        /// and the delete comes before any cleanup, so a refused or cancelled delete leaves the
        /// database untouched.
        /// </summary>
        public bool OnValidateDeleteZone(int lngItemNr, int lngRecordNr, Types.Itier objTier, Types.Itier delegateTier)
        {
            string strMessage = string.Empty;
            int[] arrFoundChannelIDRecords = null;
            int[] arrFoundGroupChannelItem = null;
            int lngChannelIndex;
            int lngGroupId;
            int lngScanGroupID;
            bool blnDynamicRegroupingDeletionWarning;
            bool blnTalkgroupFailsoftingDeletionWarning;
            int[] arrFoundDynamicRegroupingZone = null;
            int[] arrFoundTalkgroupFailsoftingZone = null;

            Types.Iprovider provider = objTier.CurrentProvider;
            int lngZoneID = (provider.get_Field("ZoneID").get_ValueLong(lngRecordNr));
            // The scan-group check follows each channel of the zone in item 1123 through its
            // ChannelIDTracker value to the scan-group channel rows in item 1018 that hold it, and
            // then to the owning group in item 1016. The first group whose ZoneID differs from
            // this zone refuses the delete.
            IdbField channelTrackerIndex = provider.Items[1123].Fields["ChannelIDTracker"];
            IdbField scanGroupTrackerIndex = provider.Items[1018].Fields["GroupIdTracker"];
            IdbField scanGroupChannelTable = provider.Items[1018].Fields["GroupChannelUI"];
            IdbItem scanGroupItem = provider.Items[1016];

            // Check Zone information for Scan Groups
            if (provider.Items[1123].Fields["ZoneID"].FindMatchesLong(lngZoneID, ref arrFoundChannelIDRecords)) {
                foreach (int channelItemIterator in arrFoundChannelIDRecords) {
                    int lngChannelItem = channelItemIterator;
                    lngChannelIndex = channelTrackerIndex.get_ValueLong(lngChannelItem);
                    if (scanGroupChannelTable.FindMatchesLong(lngChannelIndex, ref arrFoundGroupChannelItem)) {
                        foreach (int groupItemIterator in arrFoundGroupChannelItem) {
                            int lngGroupItem = groupItemIterator;
                            lngGroupId = scanGroupTrackerIndex.get_ValueLong(lngGroupItem);
                            lngScanGroupID = scanGroupItem.Fields["GroupIdTracker"].FindLong(lngGroupId);
                            int lngScanGroupZone = scanGroupItem.Fields["ZoneID"].get_ValueLong(lngScanGroupID);
                            if ((lngScanGroupZone != lngZoneID)) {
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCannotDeleteThisZoneBecauseItContainsChannelsUsedByScanGroupsInOtherZones;
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                                return false;
                            }
                        }
                    }
                }
            }

            if (TierSupport.gobjLocalTier.AddressBookEntry.IsZoneUsedByP25ConvAddressBookEntry(objTier.CurrentProvider, lngZoneID)) {
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisZoneIsInUseByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeIt;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            // Zone references in these virtual talkgroup fields are matched as text, so the zone
            // ID is converted to a string. The found records are kept for the cleanup after the
            // delete.
            blnDynamicRegroupingDeletionWarning = provider.Items[230].FindMatchesString("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE", System.Convert.ToString(lngZoneID), ref arrFoundDynamicRegroupingZone);
            if (blnDynamicRegroupingDeletionWarning) {
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisZoneIsInUseForDynamicRegroupingDeletingThisZoneWillResultInTheDynamicRegroupingZoneAndChannelBei;
                if ((objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)) {
                    return false;
                }
            }

            blnTalkgroupFailsoftingDeletionWarning = provider.Items[202].FindMatchesString("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", System.Convert.ToString(lngZoneID), ref arrFoundTalkgroupFailsoftingZone);
            // The failsoft prompt is shown only while the global infrastructure-failsoft field in
            // record 1 of item 210 is 0. The cleanup below runs whenever matches were found,
            // whether or not the prompt was shown.
            if (blnTalkgroupFailsoftingDeletionWarning & (provider.Items[210].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == 0)) {
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisZoneIsUsedAsTalkgroupFailsoftZoneDeletingThisZoneWillResultInTalkgroupFailsoftZonechannelBeingSe;
                if ((objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.No)) {
                    return false;
                }
            }

            bool result = delegateTier.Validator.DeleteRecords(lngItemNr, new int[] { lngRecordNr });
            if (result == false) {
                return false;
            }

            // Perform post deletion operations
            // Only remove the profile details if the user has requested it
            if (blnDynamicRegroupingDeletionWarning) {
                foreach (int loopVariable3 in arrFoundDynamicRegroupingZone) {
                    int lngRecordNr2 = loopVariable3;
                    provider.Items[230].Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].set_ValueString(lngRecordNr2, string.Empty);
                    provider.Items[230].Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].set_ValueString(lngRecordNr2, string.Empty);
                }
            };
            // Only remove the profile details if the user has requested it
            if (blnTalkgroupFailsoftingDeletionWarning) {
                foreach (int loopVariable4 in arrFoundTalkgroupFailsoftingZone) {
                    int lngRecordNr2 = loopVariable4;
                    provider.Items[202].Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].set_ValueString(lngRecordNr2, string.Empty);
                    provider.Items[202].Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].set_ValueString(lngRecordNr2, string.Empty);
                }
                // Item 1200 is searched only here, after the delete, and its matches are cleared
                // the same way. The array from the item 202 search is reused for the result.
                if (provider.Items[1200].FindMatchesString("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", System.Convert.ToString(lngZoneID), ref arrFoundTalkgroupFailsoftingZone)) {
                    foreach (int loopVariable2 in arrFoundTalkgroupFailsoftingZone) {
                        int lngRecordNr2 = loopVariable2;
                        provider.Items[1200].Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].set_ValueString(lngRecordNr2, string.Empty);
                        provider.Items[1200].Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].set_ValueString(lngRecordNr2, string.Empty);
                    }
                }
            };
            return true;
        }

        
        /// <summary>
        /// Key settings and emergency run first, then the delegate tier's own post-delete
        /// processing. The result is always true.
        /// </summary>
        public bool OnPostDeleteProcessingZone(Types.Itier objTier, Types.Itier delegateTier, string strGridID, string strUIID, int lngDeletedRecordNr)
		{
            // Refresh data in the KeySettings table
            //Depending on whether switches are keyed to zone, make sure default channel is a valid channel in the zone
            TierSupport.gobjLocalTier.KeySettings.OnDeleteZone(objTier);
            //Depending on whether Emergency profile options are keyed to zone, make sure the channel is a valid channel in the zone
            TierSupport.gobjLocalTier.Emergency.OnZonePostDeleteProcessing(objTier);
            // Perform the post processing required of the underlying tier
            delegateTier.ProviderOwner.PostDeleteProcessing(objTier.CurrentProvider, strGridID, strUIID, lngDeletedRecordNr);
            return true;
		}
		
		public  bool OnValidateForm(Types.Itier objTier, Types.Itier delegateTier, bool blnClosingForm)
		{
            // The delegate tier validates by the form name usrctlZones, passing through whether
            // the form is closing.
            bool result = delegateTier.Validator.FormValidationByFormName("usrctlZones", blnClosingForm, false);
            return result;
		}
		
		/// <summary>
		/// Scans every channel of item 1123. The first channel in a distress-beacon range stops the
		/// scan and returns false, while maritime hits never fail the check.
		/// </summary>
		public bool FinalValidateDistressFrequencies(Types.Itier objTier)
		{
			string strMessage = string.Empty;
			IdbItem objDESTItem1123;
			objDESTItem1123 = objTier.CurrentProvider.Items[1123];
			bool blnMaritimeWarned = false;
			for (int i = 1; (i <= objDESTItem1123.RecordCount); i++) {
				// Frequencies are converted from MHz text to Hz, e.g. "156.8" becomes 156800000;
				// non-numeric text throws. A maritime hit only informs, once per scan, and the
				// beacon check still runs for every channel.
				strMessage = this.GetMaritimeFrequencyWarning(System.Convert.ToInt32(System.Convert.ToDouble(objTier.CurrentProvider.Items[1123].Fields["ChannelTxFreqUI"].get_ValueString(i)) * 1E+06));
				if (string.IsNullOrEmpty(strMessage) == false && !blnMaritimeWarned) {
					objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information);
					blnMaritimeWarned = true;
				}
				// The Int32 conversion overflows for frequencies above about 2147.48 MHz, which
				// throws instead of returning.
				strMessage = this.GetDistressBeaconFrequencyError(System.Convert.ToInt32(System.Convert.ToDouble(objDESTItem1123.Fields["ChannelTxFreqUI"].get_ValueString(i)) * 1E+06));
				if (string.IsNullOrEmpty(strMessage) == false) {
					objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
					return false;
				}
			}
            return true;
		}
		
		/// <summary>
		/// Refuses only when every hidden-channel flag checked is 1 and some item 16 record has
		/// StopScanOnPTT set to 1. All of item 5's flags are checked, but channels in item 1123 are
		/// checked only when their ZoneID differs from the zone in item 5's first record. With no
		/// such records, the channels count as all hidden.
		/// </summary>
		public bool FinalValidateHiddenChannels(Types.Itier objTier)
		{
			bool blnRetVal;
			string strMessage = String.Empty;
			IdbItem objDESTItem;
			int lngChannelZone;
			int x;
			IdbField objField;
			Types.Iprovider objProvider;
			objProvider = objTier.CurrentProvider;
			objDESTItem = objProvider.Items[5];
			blnRetVal = true;
			lngChannelZone = objDESTItem.Fields["ZoneID"].get_ValueLong(1);
			objField = objDESTItem.Fields["HiddenChannel"];
			for (x = 1; (x <= objField.RecordCount); x++) {
				// Each pass overwrites the flag, so the loop stops at the first visible channel
				// with false.
				blnRetVal =   objField.get_ValueLong(x) == 1;
				if ((blnRetVal == false)) {
					break;
				}
			}
			if (blnRetVal) {
				objDESTItem = objProvider.Items[1123];
				objField = objDESTItem.Fields["HiddenChannel"];
				for (x = 1; (x <= objField.RecordCount); x++) {
					if ((objDESTItem.Fields["ZoneID"].get_ValueLong(x) != lngChannelZone)) {
						blnRetVal = (objField.get_ValueLong(x) == 1);
						if ((blnRetVal == false)) {
							break;
						}
					}
				}
			}
			if (blnRetVal) {
				objDESTItem = objProvider.Items[16];
				for (x = 1; (x <= objDESTItem.RecordCount); x++) {
					if ((objDESTItem.Fields["StopScanOnPTT"].get_ValueLong(x) == 1)) {
						strMessage = TerminalSupportSoftwareResources.Properties.Resources.IfAllChannelsAreHiddenChannelsThenStopScanOnPttReleaseCannotBeSelected;
						objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
						return false;
					}
				}
			}
			return true;
		}
	
		/// <summary>
		/// The range test is inclusive and in Hz. E.g. 156800000 returns the warning, while
		/// 156424999 returns an empty string, which callers read as no warning.
		/// </summary>
		public string GetMaritimeFrequencyWarning(int frequency)
		{
			const int MARITIME_CHANNEL_1 = 156425000;
			const int MARITIME_CHANNEL_20 = 157175000;
			if (((frequency >= MARITIME_CHANNEL_1) 
						&& (frequency <= MARITIME_CHANNEL_20))) {
				return (TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies + (Environment.NewLine + (Environment.NewLine + TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran)));
			}
			return string.Empty;
		}
		
        /// <summary>
        /// Tests two inclusive bands in Hz. E.g. 243000000 and 406050000 return the error, while
        /// 406100001 returns an empty string.
        /// </summary>
        public string GetDistressBeaconFrequencyError(int frequency)
		{
			const int DISTRESS_BEACON_RANGE1_LOWER = 242995000;
			const int DISTRESS_BEACON_RANGE1_UPPER = 243005000;
			const int DISTRESS_BEACON_RANGE2_LOWER = 406000000;
			const int DISTRESS_BEACON_RANGE2_UPPER = 406100000;
			if ((((frequency >= DISTRESS_BEACON_RANGE1_LOWER) 
						&& (frequency <= DISTRESS_BEACON_RANGE1_UPPER)) 
						|| ((frequency >= DISTRESS_BEACON_RANGE2_LOWER) 
						&& (frequency <= DISTRESS_BEACON_RANGE2_UPPER)))) {
				return (TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies + (Environment.NewLine + (Environment.NewLine + TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr)));
			}
			return string.Empty;
		}
		
		/// <summary>
		/// A null list is ignored. Otherwise it is cleared and refilled with each ZoneID of item
		/// 1119 as text, in record order.
		/// </summary>
		public void GetZonesForCombo(Types.Iprovider objProvider, List<string> xComboItems)
		{
			if ((xComboItems != null)) {
				IdbItem objTempItem;
				objTempItem = objProvider.Items[1119];
				xComboItems.Clear();
				for (int i = 1; (i <= objTempItem.RecordCount); i++) {
					xComboItems.Add(Convert.ToString(objTempItem.Fields["ZoneID"].get_ValueLong(i)));
				}
			}
    
		}
		
        /// <summary>
        /// Perform any validation specific to backwards compatibility of the device database changes WRT soft-limits when saving the device database to file
        /// </summary>
		public virtual bool CheckMaxZonesBackwardsCompatibility(Types.Iprovider provider, Types.ITransMessage messenger, int limit)
		{
			IdbField zoneIndexes = provider.Items[7].Fields["CibChannelBlockRec"];
			// The first value over the limit shows the message with the limit inserted and returns
			// false. E.g. with limit 16, a stored 15 passes and a stored 16 fails.
			foreach (int i in zoneIndexes.RecordNumbers) {
				// Stored values are 0-based, so 1 is added; the check allows values up to limit
				// before refusing.
				int zoneNumber = zoneIndexes.get_ValueLong(i) + 1;
				if (zoneNumber > limit) {
					messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheTargetDatabaseVersionOnlySupportsUpTo_ZonesPleaseDeleteTheExtraZones, MsgBoxStyle.Exclamation, limit.ToString());
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Asks the channel-profile tier for the conventional profile IDs, passing false, and
		/// checks whether this zone has a channel using any of them.
		/// </summary>
		public bool HasConventionalChannel(Iprovider provider, int zoneId)
		{
			var conventionalChannelProfileIds = TierSupport.gobjLocalTier.ChannelProfile.GetConventionalChannelProfileIds(provider, false);
			return HasChannelForProfiles(provider, zoneId, conventionalChannelProfileIds);
		}

        public bool HasChannelForProfiles(Iprovider provider, int zoneId, IEnumerable<int> profileIds)
        {
            IdbItem channels;
            channels = provider.Items[1123];
            
            // Both filters are lazy, and Any stops at the first channel that is in the zone and
            // whose ChannelNetworkIdUI value is among profileIds. An empty profileIds gives false.
            var areInSameZone = channels.RecordNumbers.Where(recordNumber => channels.Fields["ZoneId"].get_ValueLong(recordNumber) == zoneId);
            var areInProfiles = areInSameZone.Where(recordNumber=>profileIds.Contains(channels.Fields["ChannelNetworkIdUI"].get_ValueLong(recordNumber)));

            return areInProfiles.Any();
		}

	}
}
