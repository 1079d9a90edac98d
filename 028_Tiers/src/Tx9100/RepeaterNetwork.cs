/*
 * Repeater settings logic for a terminal configuration held in numbered provider items. It
 * converts fields between stored and UI forms, validates the repeater setup, and keeps per-profile
 * channel lists in step. Item 238 holds the repeater channels of all profiles, while item 1338 is
 * a working copy holding only the channels of the profile being edited.
 * GetVirtualRepeaterChannelListView fills that copy, and SetVirtualRepeaterChannelListView or
 * ValidateForm write it back, so edits made in the copy reach item 238 only after one of those
 * runs. Several methods read items 200 and 237 at the same record number, so they assume the two
 * are aligned record for record.
 */
using System;
using System.Linq;
using TierSupport = Tiers.TierSupport;
using System.Collections;
using Tiers;
using Tiers.Tx9100;
using XpaCore;
using Types;
using Microsoft.VisualBasic;
using System.Data;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using System.Collections.Generic;
using Garteno.DataSchema;

namespace Tiers.Tx9100
{
	public class RepeaterNetwork
	{
		/// <summary>
		/// Parses the hex text in DSDBM_NETWORK_REPEAT_ON_NAC_HEX of the given record and stores it
		/// in the numeric DSDBM_NETWORK_REPEAT_ON_NAC field; GetRepeatOnNAC does the reverse, so
		/// the pair keeps the number and its hex UI form in step.
		/// </summary>
		public void SetRepeatOnNAC(Itier objTier, int lngRecordNr)
		{
			IdbItem dbiMobileNetwork = objTier.CurrentProvider.Items[237];
			dbiMobileNetwork.Fields["DSDBM_NETWORK_REPEAT_ON_NAC"].set_ValueLong(lngRecordNr, CommonGlobals.ConvertHexToNumericInteger(dbiMobileNetwork.Fields["DSDBM_NETWORK_REPEAT_ON_NAC_HEX"].get_ValueString(lngRecordNr)));
		}

		public void GetRepeatOnNAC(Itier objTier, int lngRecordNr)
		{
			IdbItem dbiMobileNetwork = objTier.CurrentProvider.Items[237];
			// PadLeft adds leading zeros up to three characters, e.g. "2A" becomes "02A"; longer
			// text is kept whole.
			dbiMobileNetwork.Fields["DSDBM_NETWORK_REPEAT_ON_NAC_HEX"].set_ValueString(lngRecordNr, CommonGlobals.ConvertNumericToHex(dbiMobileNetwork.Fields["DSDBM_NETWORK_REPEAT_ON_NAC"].get_ValueLong(lngRecordNr), false).PadLeft(3, '0'));
		}


		/// <summary>
		/// After data is read, refills the working copy (item 1338) with the channels of the
		/// current network's profile, so the channel grid shows only that profile.
		/// </summary>
		public void OnPostReadProcessing(Itier objTier)
		{
			IdbItem dbiWizardVar = objTier.CurrentProvider.Items[1107];
			int lngCurrentNetworkNr = (int)dbiWizardVar.Fields["CurrentNetworkNr"].get_ValueLong(1);
			// CurrentNetworkNr is a record number; the profile ID is the NetworkId value stored at
			// that record.
			int lngProfileId = (int)objTier.CurrentProvider.get_Field("NetworkId").get_ValueLong(lngCurrentNetworkNr);
			GetVirtualRepeaterChannelListView(objTier, lngProfileId);
		}

		public bool AtleastOneRepeaterNetworkExists(Iprovider provider)
		{
			return GetRepeaterNetworkRecordNumbers(provider).Any();
		}

		/// <summary>
		/// Reads NetworkIDTracker in item 21 at the record numbers found in item 200, so the two
		/// items are assumed to share record numbering.
		/// </summary>
		public IEnumerable<int> GetRepeaterNetworkProfileIds(Iprovider provider)
		{
			return GetRepeaterNetworkRecordNumbers(provider).Select(recordNumber => provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(recordNumber));
		}

		/// <summary>
		/// Yields the record numbers of item 200 whose modulation type is ProvideRepeatingService;
		/// the query is lazy, so the fields are read again each time the result is enumerated.
		/// </summary>
		IEnumerable<int> GetRepeaterNetworkRecordNumbers(Iprovider provider)
		{
			IdbItem networks = provider.Items[200];
			return networks.RecordNumbers.Where(recordNumber => networks.Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) == (int) cpapcv_networkModulationType_t.cpapcv_networkModulationType_ProvideRepeatingService);
		}

		/// <summary>
		/// Fails only when CCDI is enabled and its port value is 1; e.g. enabled 1 with port 2, or
		/// enabled 0 with port 1, both pass. Only record 1 is read.
		/// </summary>
		public bool ValidateCcdiUartPort(Itier tier)
		{
			IdbItem terminalSettings = tier.CurrentProvider.Items[9];

			bool isValid = terminalSettings.Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(1) != 1 || terminalSettings.Fields["DataCCDIPort"].get_ValueLong(1) != 1;

			if (!isValid)
				tier.Messenger.MsgBox(Resources.CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime, MsgBoxStyle.Exclamation);

			return isValid;
		}

		public bool ValidateGpsSerialPort(Itier tier)
		{
			IdbItem serialPortsGps = tier.CurrentProvider.Items[69];

			// Same rule as the CCDI check: the GPS port is rejected only when it is enabled and
			// its port value is 1.
			bool isValid = serialPortsGps.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].get_ValueLong(1) != 1 || serialPortsGps.Fields["GPSSerialPort"].get_ValueLong(1) != 1;

			if (!isValid)
				tier.Messenger.MsgBox(Resources.CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime, MsgBoxStyle.Exclamation);

			return isValid;
		}

		/// <summary>
		/// The record numbered by item 1338's current record count must already exist, because the
		/// profile ID and a new identifier are written into it before it is copied. The item 238
		/// capacity limit is not checked here; ValidateOnAddRepeaterChannel holds that check.
		/// </summary>
		public bool AddRepeaterChannel(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			int lngRepeaterChannelsRecordCount = objTier.CurrentProvider.Items[1338].RecordCount;
			IdbItem dbiWizardVar = objProvider.Items[1107];
			int lngCurrentNetworkNr = (int)dbiWizardVar.Fields["CurrentNetworkNr"].get_ValueLong(1);
			int lngNetworkId = (int)objProvider.get_Field("NetworkId").get_ValueLong(lngCurrentNetworkNr);

			IdbItem dbiVirtualItem = objProvider.Items[1338];
			// The next free identifier is requested for the target record, whose number equals the
			// current count.
			int lngRepeaterChannelId = dbiVirtualItem.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER"].GetNextAvailableId(lngRepeaterChannelsRecordCount);

			// Tagging the channel with the current profile ID lets later copies filtered by
			// profile ID find it.
			dbiVirtualItem.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].set_ValueLong(lngRepeaterChannelsRecordCount, lngNetworkId);
			dbiVirtualItem.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER"].set_ValueLong(lngRepeaterChannelsRecordCount, lngRepeaterChannelId);

			// add record to repeater channels actual
			objProvider.Items[238].AddRecord();

			// copy data from virtual item to actual item
			objProvider.Items[1338].CopyRecordToItem(lngRepeaterChannelsRecordCount, objProvider.Items[238], objProvider.Items[238].RecordCount);

			return true;
		}

		/// <summary>
		/// Item 238 holds the channels of every profile, so the MaxRecords cap applies across all
		/// profiles, not per profile; the limit is passed as the message argument.
		/// </summary>
		public bool ValidateOnAddRepeaterChannel(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			if (objTier.CurrentProvider.Items[238].RecordCount >= objProvider.Items[238].MaxRecords)
			{
				string message = TerminalSupportSoftwareResources.Properties.Resources.CanNotExceed_Tk0_RepeaterChannelsAccrossAllProfiles;
				objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, Convert.ToString(objProvider.Items[238].MaxRecords));
				return false;
			}
			return true;
		}

		/// <summary>
		/// Empties the working copy first, then copies only the item 238 records whose profile ID
		/// equals lngProfileId, and refreshes the grid. Anything left in item 1338 is discarded, so
		/// edits there are lost unless they were written back first.
		/// </summary>
		public bool GetVirtualRepeaterChannelListView(Itier objTier, int lngProfileId)
		{
			IdbItem dbiRepeaterChannels = objTier.CurrentProvider.Items[238];
			IdbItem dbiVirtualItem = objTier.CurrentProvider.Items[1338];

			dbiVirtualItem.EmptyItem(true);

			dbiRepeaterChannels.CopyToItemByFilterLong(dbiVirtualItem, "DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId);
			objTier.Messenger.RefreshGridByUIID("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER");

			return true;
		}

		/// <summary>
		/// Reads the old profile ID from record 1 of the working copy before anything is emptied.
		/// Removing that profile's records from item 238 before copying back keeps them from
		/// appearing twice. Example: switching from profile 3 to 5 replaces all profile-3 records
		/// in item 238 with the working copy, then refills the copy with the profile-5 records.
		/// </summary>
		public bool SetVirtualRepeaterChannelListView(Itier objTier, int lngNewProfileId)
		{
			IdbItem dbiRepeaterChannels = objTier.CurrentProvider.Items[238];
			IdbItem dbiVirtualItem = objTier.CurrentProvider.Items[1338];

			// Get Currently Selected channel Profile identifier
			int lngOldProfileId = dbiVirtualItem.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].get_ValueLong(1);

			// remove all data from REPEATER_CHANNEL thats of profile X
			dbiRepeaterChannels.EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", (int)lngOldProfileId, true);

			//  --> add data in VIRTUAL_ITEM to REPEATER_CHANNEL
			dbiVirtualItem.CopyToItem(dbiRepeaterChannels);

			// empty VIRTUAL_ITEM
			dbiVirtualItem.EmptyItem(true);

			// call CopyToItemByFilterLong with filter (that uses Profile Id) new Id .

			dbiRepeaterChannels.CopyToItemByFilterLong(dbiVirtualItem, "DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngNewProfileId);
			return true;
		}

		/// <summary>
		/// Converts the MHz text in the UI field to Hz and stores it as the base frequency;
		/// GetRepeaterChannelFrequencies does the reverse. Both act on item 238.
		/// </summary>
		public void SetRepeaterChannelFrequencies(Iprovider provider, int recordNr)
		{
			IdbItem repeaterChannels = provider.Items[238];
			repeaterChannels.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY"].set_ValueLong(recordNr, CommonGlobals.ConvertMHzToHz(repeaterChannels.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"].get_ValueString(recordNr)));
		}

		public void GetRepeaterChannelFrequencies(Iprovider provider, int recordNr)
		{
			IdbItem repeaterChannels = provider.Items[238];
			repeaterChannels.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"].set_ValueString(recordNr, CommonGlobals.ConvertHzToMHz(repeaterChannels.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY"].get_ValueDouble(recordNr)));
		}

		/// <summary>
		/// Unlike the two methods above, this acts on the working copy. The text is auto-corrected
		/// and then rewritten with three integer digits and six decimals, e.g. 12.5 becomes
		/// "012.500000".
		/// </summary>
		public void FormatRepeaterChannelFrequencies(Iprovider provider, int recordNr)
		{
			IdbField objField = provider.Items[1338].Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"];
			string value = objField.get_ValueString(recordNr);
			value = TierSupport.gobjLocalTier.Channels.AutoCorrectFrequency(value);
			objField.set_ValueString(recordNr, double.Parse(value).ToString("000.000000"));
		}

		/// <summary>
		/// Removes the current profile's records from item 238, then lets
		/// SetVirtualRepeaterChannelListView copy the working copy back and reload the same
		/// profile, so item 238 ends up holding the edited channels.
		/// </summary>
		public bool ValidateForm(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem dbiWizardVar = objProvider.Items[1107];
			int lngCurrentNetworkNr = (int)dbiWizardVar.Fields["CurrentNetworkNr"].get_ValueLong(1);
			int lngProfileId = (int)objProvider.get_Field("NetworkId").get_ValueLong(lngCurrentNetworkNr);
			objProvider.Items[238].EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId, true);
			return SetVirtualRepeaterChannelListView(objTier, lngProfileId);
		}

		/// <summary>
		/// OnChangeFrequency runs first because it takes newValue by ref and may change it; every
		/// later check uses the value it leaves. A zero value is accepted before the 1250 Hz check,
		/// so zero is never rejected as a bad multiple.
		/// </summary>
		public bool ValidateFrequency(Itier tier, Itier delegateTier, object newValue, int recordNumber)
		{
			IdbItem repeaterChannelsVirtual = tier.CurrentProvider.Items[1338];
			IdbItem repeaterBroadcastChannelsVirtual = tier.CurrentProvider.Items[1123];
			IdbItem repeaterBroadcastChannels = tier.CurrentProvider.Items[5];

            if (!TierSupport.gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI", ref newValue, recordNumber))
				return false;

			// Special case - Leave the frequency as zero. User may want to use Frequency Bank setting
			if (double.Parse(Convert.ToString(newValue)) == 0)
				return true;

			// check multiple of 1250
			if (!TierSupport.gobjLocalTier.Channels.IsFrequencyDivisibleBy1250Hz(Convert.ToString(newValue)))
			{
				tier.Messenger.MsgBox(Resources.TheRepeaterChannelFrequencyMustBeAMultipleOf125Khz, MsgBoxStyle.Information);
				return false;
			}

			// check duplication
			if (repeaterChannelsVirtual.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"].FindString(Convert.ToString(newValue)) != -1)
			{
				tier.Messenger.MsgBox(Resources.TheRepeaterChannelFrequencyMustBeUnique, MsgBoxStyle.Information);
				return false;
			}

			// check against Repeater Broadcast channel frequency
			int lngProfileId = (int)repeaterChannelsVirtual.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].get_ValueLong(1);
			int[] arrMatches = null;
			// A match needs both the profile ID, compared as text, and the transmit frequency.
			// Item 5 is searched only when item 1123 has no match.
			if (repeaterBroadcastChannelsVirtual.FindMatches(new[] { "ChannelNetworkIdUI", "ChannelTxFreqUI" }, new object[] { lngProfileId.ToString(), newValue }, ref arrMatches) ||
				repeaterBroadcastChannels.FindMatches(new[] { "ChannelNetworkIdUI", "ChannelTxFreqUI" }, new object[] { lngProfileId.ToString(), newValue }, ref arrMatches))
			{
				tier.Messenger.MsgBox(Resources.TheRepeaterChannelFrequencyCannotBeSameAsRepeaterBroadcastFrequency, MsgBoxStyle.Information);
				return false;
			}

			return true;
		}

		/// <summary>
		/// Runs its checks in a fixed order and returns false with a message at the first failure.
		/// First come function key and ProgIO conflicts for the activate-repeater action, then port
		/// validation, then broadcast-channel existence and frequency clashes for repeating-service
		/// profiles. Returns true when there is no repeating-service profile or the permit flag is
		/// not 1.
		/// </summary>
		public bool FinalValidateRepeaterSetup(Itier objTier)
		{
			bool areFrequenciesOk = false;
			int lngProfileId = 0;
			string strFrequencyOrFreqMenu = string.Empty;
			int[] arrRepeatAudioProfileIndexArray = null;
			int[] arrRepeatAudioProfileIndexArray1 = null;
			string message = string.Empty;

			areFrequenciesOk = true;
			// Record 1 of item 34 holds the permit-repeater flag, where 0 means not permitted.
			Iprovider objProvider = objTier.CurrentProvider;

			// ACT key & use actROUTE_TRUNKED_REPEATER(=38) as a FunctionKey doesn't make sense
			if (objProvider.Items[34].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].get_ValueLong(1) == 0 & TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(objTier.CurrentProvider, (pcapps_functionKey_t)pcapps_functionKey_t.pcapps_functionKey_routeTrunkedRepeater2))
			{
				message = Resources.ActivateRepeaterCannotBeSetAsFunctionKeyActionUnlessPermitRepeaterOperationsIsChecked;
				objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}

			if (objProvider.Items[34].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].get_ValueLong(1) == 0 & TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", Resources.ActivateRepeater, objTier))
			{
				message = Resources.ActivateRepeaterCannotBeSetAsDigitalIoActionUnlessPermitRepeaterOperationsIsChecked;
				objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}

			// FunctionKey & ProgIO together doesn't make sense
			if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(objTier.CurrentProvider, (pcapps_functionKey_t)pcapps_functionKey_t.pcapps_functionKey_routeTrunkedRepeater2) == true && TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", Resources.ActivateRepeater, objTier))
			{
				message = Resources.ActivateRepeaterCannotBeSetBothAsDigitalIoActionAndFunctionKeyAction;
				objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}

			if (!TierSupport.gobjLocalTier.SerialPortSettings.ValidateCcdiAndGpsPort(objTier))
				return false;

			// On success, arrRepeatAudioProfileIndexArray holds the matching record numbers of
			// item 200.
			if (objProvider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].FindMatchesLong((int)cpapcv_networkModulationType_t.cpapcv_networkModulationType_ProvideRepeatingService, ref arrRepeatAudioProfileIndexArray))
			{
				// is there at least one repeater broadcast & one repeater channel profile? & are the frequencies of the repeater channels set?
				if (objProvider.Items[34].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].get_ValueLong(1) == 1)
				{
					// Every pass ends in break or return, so the first matched profile decides:
					// its ID must appear in ChannelNetworkIdUI of item 1123 or item 5.
					foreach (int index in arrRepeatAudioProfileIndexArray)
					{
						lngProfileId = (int)objProvider.Items[200].Fields["DSDBM_NETWORK_APCO_PROFILE_ID"].get_ValueLong(index);

						if (objProvider.Items[1123].Fields["ChannelNetworkIdUI"].FindLong(lngProfileId) == -1)
						{
							if (objProvider.Items[5].Fields["ChannelNetworkIdUI"].FindLong(lngProfileId) == -1)
							{
								areFrequenciesOk = false;
								message = Resources.IfPermitRepeaterOperationsIsCheckedAtLeastOneRepeaterBroadcastChannelMustBeDefined;
								objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
								return areFrequenciesOk;
							}
							areFrequenciesOk = true;
							break;
						}
						areFrequenciesOk = true;
						break;
					}

					if (!areFrequenciesOk)
						return false;

					// Modulation type 6 is searched in item 200, and the channels in item 238 of
					// the matched profiles are checked.
					if (objProvider.Items[200].FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", 6, ref arrRepeatAudioProfileIndexArray1))
					{
						// Collecting the profile IDs first turns the filter over item 238 into a
						// simple membership test.
						int[] arrRepeaterProfileIds = arrRepeatAudioProfileIndexArray1.Select(i => (int)objProvider.Items[200].Fields["DSDBM_NETWORK_APCO_PROFILE_ID"].get_ValueLong(i)).ToArray();
						foreach (int lngIndex in objProvider.Items[238].RecordNumbers.Where(r => arrRepeaterProfileIds.Contains((int)objProvider.Items[238].Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].get_ValueLong(r))))
						{
							lngProfileId = (int)objProvider.Items[238].Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].get_ValueLong(lngIndex);
							strFrequencyOrFreqMenu = (string)objProvider.Items[238].Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"].get_ValueString(lngIndex);

							// Zero frequencies are skipped, which matches the zero case accepted
							// by ValidateFrequency.
							if (double.Parse(strFrequencyOrFreqMenu) != 0)
							{
								// Reuses arrRepeatAudioProfileIndexArray as the match output. Item
								// 5 is searched only when item 1123 has no clash.
								areFrequenciesOk = !objProvider.Items[1123].FindMatches(new string[] { "ChannelNetworkIdUI", "ChannelTxFreqUI" }, new string[] { lngProfileId.ToString(), strFrequencyOrFreqMenu }, ref arrRepeatAudioProfileIndexArray);
								if (areFrequenciesOk)
									areFrequenciesOk = !objProvider.Items[5].FindMatches(new string[] { "ChannelNetworkIdUI", "ChannelTxFreqUI" }, new string[] { lngProfileId.ToString(), strFrequencyOrFreqMenu }, ref arrRepeatAudioProfileIndexArray);
								if (!areFrequenciesOk)
								{
									message = Resources.TheRepeaterChannelFrequencyCannotBeSameAsRepeaterBroadcastFrequency;
									objTier.Messenger.MsgBox(message, MsgBoxStyle.Information);
									return areFrequenciesOk;
								}
							}
						}
					}
				}
			}
			return true;
		}

		/// <summary>
		/// Removes the profile's channels from both the working copy and item 238 before deleting
		/// record lngRecordNr of item 237, so no channel keeps the ID of a deleted profile.
		/// </summary>
		public bool OnDeleteChannelProfile(Itier objTier, int lngRecordNr, int lngProfileId)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			objProvider.Items[1338].EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId, true);
			objProvider.Items[238].EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId, true);
			objProvider.Items[237].DeleteRecord(lngRecordNr);
			return true;
		}

        /// <summary>
        /// Fails with notPermittedMessage when the permit flag is not 1. When the flag is set, it
        /// fails only on a mobile tier that has the ActivateRepeater ProgIO action; otherwise it
        /// returns true.
        /// </summary>
        public virtual bool ValidateDependencies(Itier tier, string progIOMessage, string notPermittedMessage)
        {
            if (tier.CurrentProvider.Items[34].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].get_ValueLong(1) == 1)
            {
                // are mobile progIO activations set
                if (CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) & (TierSupport.gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", Resources.ActivateRepeater, tier)))
                {
                    tier.Messenger.MsgBox(progIOMessage, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            else
            {
                tier.Messenger.MsgBox(notPermittedMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Clears every route to the terminal repeater. The LSK access menu is disabled only when
        /// the LSK is assigned to the terminal repeater, function keys using routeTrunkedRepeater2
        /// are reset, and menu items are disabled. On mobile tiers only, the activateRepeater input
        /// action is also disabled.
        /// </summary>
        public void DisableTerminalRepeater(Itier objTier)
        {
            IdbPartition dbPartition = objTier.CurrentProvider.HeadPartition;

            if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalLSK(objTier, uichwm_convLskAccessMenu_t.UICHWM_APCO_LSK_TERMINAL_REPEATER))
            {
                dbPartition.Items[83].Fields["DSDBM_CONV_LSK_ACCESS_MENU"].set_ValueLong(1, (int)uichwm_convLskAccessMenu_t.UICHWM_CONV_LSK_ACCESS_MENU_DISABLED);
            }

            TierSupport.gobjLocalTier.KeySettings.ResetConventionalOrP25FunctionKeysToNone(objTier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_routeTrunkedRepeater2);
            TierSupport.gobjLocalTier.Menu.DisableTerminalRepeaterMenuItems(objTier);

            if (CommonGlobals.IsMobileTier(objTier.CurrentTierInfo.TierName))
            {
                TierSupport.gobjLocalTier.ProgIO.DisableInputActionIfPresent(objTier, uiprio_inputTriggeredActions_t.uiprio_inputTriggeredActions_activateRepeater);
            }
        }

		/// <summary>
		/// Sets timing defaults from the DCA mode. Automatic gives a 100 ms backoff and a 500 ms
		/// standby hold; channelIdle gives 500 ms and 15 s; any other mode, such as off, leaves
		/// both fields unchanged.
		/// </summary>
		public virtual void DcaModeValidated(Iprovider provider, int recordNumber)
		{
			IdbItem networks = provider.Items[237];
			tr_dcaMode_t mode = (tr_dcaMode_t)networks.Fields["DSDBM_NETWORK_REPEATER_DCA_MODE"].get_ValueLong(recordNumber);

			if (mode == tr_dcaMode_t.tr_dcaMode_automatic)
			{
				networks.Fields["DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF"].set_ValueLong(recordNumber, (int)tr_dcaDetectionBackOff_t.tr_dcaDetectionBackOff_100ms);
				networks.Fields["DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME"].set_ValueLong(recordNumber, (int)tr_dcaStandByHoldTime_t.tr_dcaStandbyHoldTime_500ms);
			}
			else if (mode == tr_dcaMode_t.tr_dcaMode_channelIdle)
			{
				networks.Fields["DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF"].set_ValueLong(recordNumber, (int)tr_dcaDetectionBackOff_t.tr_dcaDetectionBackOff_500ms);
				networks.Fields["DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME"].set_ValueLong(recordNumber, (int)tr_dcaStandByHoldTime_t.tr_dcaStandbyHoldTime_15s);
			}
		}

		/// <summary>
		/// Reads item 200 and item 237 at the same record number. The result is true only for a
		/// repeating-service record whose DCA mode is not off.
		/// </summary>
		public virtual bool IsDcaEnabled(Iprovider provider, int recordNumber)
		{
			IdbItem networks = provider.Items[200];
			IdbField modulationField = networks.Fields["DSDBM_NETWORK_MODULATION_TYPE"];
			var modulationType = (cpapcv_networkModulationType_t)modulationField.get_ValueLong(recordNumber);
			if (modulationType != cpapcv_networkModulationType_t.cpapcv_networkModulationType_ProvideRepeatingService)
				return false;

			IdbItem repeaterNetworks = provider.Items[237];
			var dcaMode = (tr_dcaMode_t)repeaterNetworks.Fields["DSDBM_NETWORK_REPEATER_DCA_MODE"].get_ValueLong(recordNumber);

			return dcaMode != tr_dcaMode_t.tr_dcaMode_off;
		}

		/// <summary>
		/// Stops at the first record where DCA is enabled; returns false when item 237 has no
		/// records.
		/// </summary>
		public bool DcaModeEnabledOnAnyProfile(Iprovider provider)
		{
			IdbItem repeaterNetworks = provider.Items[237];
			foreach (int recordNumber in repeaterNetworks.RecordNumbers)
			{
				if (IsDcaEnabled(provider, recordNumber))
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Uses the same record-number pairing as IsDcaEnabled; remote control counts only when its
		/// value is exactly 1.
		/// </summary>
		public virtual bool IsRemoteControlEnabledOnAnyProfile(Iprovider provider)
		{
			IdbItem networks = provider.Items[200];
			IdbItem repeaterNetworks = provider.Items[237];

			foreach (int recordNumber in repeaterNetworks.RecordNumbers)
			{
				if ((networks.Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) == (int)cpapcv_networkModulationType_t.cpapcv_networkModulationType_ProvideRepeatingService) &&
					(repeaterNetworks.Fields["DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL"].get_ValueLong(recordNumber) == 1))
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// For each NetworkPointer value in item 21 that no channel in item 238 uses as its profile
		/// ID, appends a record to item 237 and a channel record to item 238 tagged with that
		/// value. Example: pointers 1, 2, 3 and channel profile IDs 1, 1, 3 give Distinct {1, 3},
		/// so Except yields 2 and one record of each is added. Except also drops duplicate pointer
		/// values.
		/// </summary>
		public void RepairMissingRecords(Iprovider provider, ITransMessage messenger)
		{
			IdbItem networks = provider.Items[21];
			IdbItem repeaterNetworks = provider.Items[237];
			IdbItem repeaterChannels = provider.Items[238];

			IEnumerable<int> networksRecordNumbers = networks.RecordNumbers.Select(recordNumber => networks.Fields["NetworkPointer"].get_ValueLong(recordNumber));
			IEnumerable<int> repeaterProfiles = repeaterChannels.RecordNumbers.Select(recordNumber => repeaterChannels.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].get_ValueLong(recordNumber)).Distinct();
			IEnumerable<int> recordNumbers = networksRecordNumbers.Except(repeaterProfiles);

			if (recordNumbers.Any())
			{
				foreach (var recordNumber in recordNumbers)
				{
					repeaterNetworks.AddRecord();
					var newRecordNr = repeaterChannels.AddRecord();
					repeaterChannels.Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].set_ValueLong(newRecordNr, recordNumber);
				}
				// The review message is shown only when records were added and at least one
				// repeating-service network exists.
				if (AtleastOneRepeaterNetworkExists(provider))
				{
					messenger.MsgBox(Resources.TerminalRepeaterRecordsHaveBeenModifiedPleaseReview, MsgBoxStyle.Information);
				}
			}
		}

		/// <summary>
		/// Maps the two checkboxes to the dropdown: enabled 0 gives off whatever manual holds;
		/// enabled 1 with manual 1 gives channelIdle; enabled 1 with any other manual value gives
		/// automatic. It writes the same record numbers in the destination, so those records must
		/// already exist there.
		/// </summary>
		public virtual void ConvertDCACheckboxesToDropdown(Iprovider sourceProvider, Iprovider destinationProvider)
		{
			IdbItem repeaterNetworksSource = sourceProvider.Items[237];
			IdbField enabledField = repeaterNetworksSource.Fields["DSDBM_NETWORK_REPEATER_DCA_MODE_ENABLED"];
			IdbField manualField = repeaterNetworksSource.Fields["DSDBM_NETWORK_REPEATER_DCA_MODE_MANUAL"];

			IdbField modeField = destinationProvider.Items[237].Fields["DSDBM_NETWORK_REPEATER_DCA_MODE"];

			foreach (int recordNumber in repeaterNetworksSource.RecordNumbers)
			{
				if (enabledField.get_ValueLong(recordNumber) == 1)
				{
					if (manualField.get_ValueLong(recordNumber) == 1)
					{
						modeField.set_ValueLong(recordNumber, (int)tr_dcaMode_t.tr_dcaMode_channelIdle);
					}
					else
					{
						modeField.set_ValueLong(recordNumber, (int)tr_dcaMode_t.tr_dcaMode_automatic);
					}
				}
				else
				{
					modeField.set_ValueLong(recordNumber, (int)tr_dcaMode_t.tr_dcaMode_off);
				}
			}
		}

		/// <summary>
		/// Walks the destination's records and reads the source mode at the same number. A mode
		/// outside the three handled cases leaves both checkboxes unchanged.
		/// </summary>
		public virtual void ConvertDCADropdownToCheckboxes(Iprovider sourceProvider, Iprovider destinationProvider)
		{
			IdbItem repeaterNetworksDestination = destinationProvider.Items[237];
			IdbField enabledField = repeaterNetworksDestination.Fields["DSDBM_NETWORK_REPEATER_DCA_MODE_ENABLED"];
			IdbField manualField = repeaterNetworksDestination.Fields["DSDBM_NETWORK_REPEATER_DCA_MODE_MANUAL"];

			IdbField modeField = sourceProvider.Items[237].Fields["DSDBM_NETWORK_REPEATER_DCA_MODE"];

			foreach (int recordNumber in repeaterNetworksDestination.RecordNumbers)
			{
				switch ((tr_dcaMode_t)modeField.get_ValueLong(recordNumber))
				{
					case tr_dcaMode_t.tr_dcaMode_off:
						enabledField.set_ValueLong(recordNumber, 0);
						manualField.set_ValueLong(recordNumber, 0);
						break;
					case tr_dcaMode_t.tr_dcaMode_channelIdle:
						enabledField.set_ValueLong(recordNumber, 1);
						manualField.set_ValueLong(recordNumber, 1);
						break;
					case tr_dcaMode_t.tr_dcaMode_automatic:
						enabledField.set_ValueLong(recordNumber, 1);
						manualField.set_ValueLong(recordNumber, 0);
						break;
				}
			}
		}

        /// <summary>
        ///  Replaces a repeat P25 data value of 0 with 1 on every repeater profile
        /// </summary> 
        public void BackwardsCompatibilityEnableRepeatP25Data(Iprovider provider)
        {
            IdbField repeatP25DataField = provider.Items[237]["DSDBM_NETWORK_REPEAT_P25_DATA"];
            repeatP25DataField.ReplaceLong(0, 1);
        }
	}
}
