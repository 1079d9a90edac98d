/*
 * Validates and propagates the emergency (Em), PTT-signalling and SIBT settings of network
 * profiles held in the provider's data items. Validators check a network record against the
 * presets of its signalling system (selcall items 1077 to 1082, DTMF item 66, MDC1200 item 146).
 * On a refusal they warn through the tier's Messenger and return false. Propagators copy preset
 * sequences into the channel records of items 5 and 1123, and converters map stored fields to UI
 * fields. Em fields in item 53 are read with the same record number as the network in item 21, so
 * the two items must stay aligned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Tiers.T8100;
using Garteno.DataSchema;
using Types;
using XpaCore;

namespace Tiers.T8200
{
    /// <summary>
    /// Holds only constants and no instance fields. Every method works on the provider passed in or
    /// reached through the tier, so calls share no state inside this class.
    /// </summary>
    class clsNetworks : ChannelProfilesBase
    {		
		/// <summary>
		/// Offset subtracted from the stored SIBT frequency to give SIBTLowerBound. A UI frequency
		/// of 1200 is stored as 12000, so the lower bound is 11925.
		/// </summary>
		const short cSIBT_LOWER_BOUND = 75;
		/// <summary>
		/// Offset added to the stored SIBT frequency to give SIBTUpperBound. The same 1200 example
		/// yields 12075, so the band is symmetric while both offsets stay equal.
		/// </summary>
		const short cSIBT_UPPER_BOUND = 75;
		/// <summary>
		/// Mixing frequency that SIBTFrequencyFromUI writes when the UI frequency is at or above
		/// the threshold.
		/// </summary>
		const short cSIBT_TONE_FREQ_1287 = 12870;
		/// <summary>
		/// Mixing frequency written when the UI frequency is below the threshold.
		/// </summary>
		const short cSIBT_TONE_FREQ_1713 = 17130;
        /// <summary>
        /// Compared with the UI frequency before it is multiplied by ten. So 1499 selects the 17130
        /// constant and 1500 selects 12870.
        /// </summary>
        const short cSIBT_TONE_FREQ_THRESHOLD = 1500;
        /// <summary>
        /// ChannelType value in item 53 that the FindMatchesLong searches use to collect dedicated
        /// emergency channel records. GetAvailableEmZone and GetAvailableEmChannel also require it
        /// before they list any choices.
        /// </summary>
        const short cEM_DEDICATED_CHANNEL = 1;


        #region Group of functions used for "Em" form and validation during enabling continues and on submit

        /// <summary>
        /// Decides whether the Em callout type of the network at networkRecord may change to
        /// newValue; setting it to disabled always passes. For a dedicated channel type, the
        /// zone/channel pair must exist in item 1123. For selcall, DTMF and MDC1200 networks whose
        /// dedicated channel is on this same network, that channel must also carry an emergency
        /// sequence. For other channel types, the signalling system must own an emergency preset.
        /// Finally, every non-conventional network needs an emergency sequence on each of its
        /// dedicated channels. The first failure shows one message and returns false.
        /// </summary>
        public bool CanSetEmCalloutType(Itier tier, pscvem_calloutCyclingOption_t newValue, int networkRecord)
        {
            Iprovider provider = tier.CurrentProvider;
            string msg = string.Empty;

            // We are back to Disable state, so no problems with setting callout type value.
            if (newValue == pscvem_calloutCyclingOption_t.cpcvem_disable)
                return true;

            // Validate "Em" tab settings.
            IdbItem netItem = provider.Items[21];
            // Item 53 is read with networkRecord, the same record number as the network in item
            // 21, so the Em fields fetched here belong to this network.
            IdbItem emItem = provider.Items[53];
            IdbItem channelItem = provider.Items[1123];

            // Get network ID.
            int networkId = netItem.Fields["NetworkIDTracker"].get_ValueLong(networkRecord);
            // SignallingType selects which preset store is searched below, and NetworkSignallingID
            // is the key those stores are matched on.
            cpcvnw_networkType_t networkSigType = ((cpcvnw_networkType_t)netItem.Fields["SignallingType"].get_ValueLong(networkRecord));
            int networkSigID = netItem.Fields["NetworkSignallingID"].get_ValueLong(networkRecord);

            // Check DedicatedEmergencyChannel type.
            var emChannelType = ((pscvem_emergencyChannelType_t)emItem.Fields["ChannelType"].get_ValueLong(networkRecord));
            // A dedicated channel is checked on the channel itself. Any other channel type is
            // checked against the signalling system's emergency presets in the else branch.
            if (emChannelType == pscvem_emergencyChannelType_t.cpcvem_dedicated)
            {
                // Make sure we have a pseudo dedicated emergency channel selected.
                int zone = emItem.Fields["DSDBM_53_ZONE_ID"].get_ValueLong(networkRecord);
                int channel = emItem.Fields["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(networkRecord);

                // Binary search on zone and channel number in item 1123. A result of zero or below
                // is treated as not found, so the user must pick an existing channel first.
                int channelsRecord = channelItem.FindMatchBinary(new[] {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"},
                                                                 zone, channel);

                if (channelsRecord <= 0)
                {
                    msg = TerminalSupportSoftwareResources.Properties.Resources.PleaseSelectADedicatedEmergencyChannelBeforeContinuing;
                    tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                    return false;
                }

                // Only selcall, DTMF and MDC1200 networks need an emergency sequence on the
                // dedicated channel. Any other type passes this step and goes on to the
                // network-wide sweep.
                switch (networkSigType)
                {
                    case cpcvnw_networkType_t.cpcvnw_selcall:
                    case cpcvnw_networkType_t.cpcvnw_dtmf:
                    case cpcvnw_networkType_t.cpcvnw_mdc1200:
                        {
                            // The sequence is demanded only when the dedicated channel sits on
                            // this same network. A channel assigned to another network is not
                            // checked in this branch.
                            int channelNetworkRec = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(tier, channelsRecord, 1123);
                            if (channelNetworkRec == networkRecord)
                            {
                                if (String.IsNullOrEmpty(channelItem.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(channelsRecord)))
                                {
                                    msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveADedicatedEmergencyChannelSelectedButNoEmergencySequenceIsDefinedForTheChannelYouMustEitherTu;
                                    string channelLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, zone, channel);
                                    // Network id, channel number and channel label are passed as
                                    // the message's fill-in values, in that order.
                                    tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), channel.ToString(), channelLabel);
                                    return false;
                                }
                            }
                            break;
                        }
                }
            }
            else
            {
                // If Em is enabled, make sure an Emergency Sequence is defined.
                switch (networkSigType)
                {
                    // Selcall emergency presets live in item 1081. A count of zero for the
                    // network's signalling id means the system has none, so callout cannot be
                    // enabled.
                    case cpcvnw_networkType_t.cpcvnw_selcall:
                        if (provider.Items[1081].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", networkSigID) == 0)
                        {
                            msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_Tk0_ButNoEmergencySequenceIsDefinedForThatNetworkYouMustEi;
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), networkSigID.ToString());
                            return false;
                        }
                        break;
                    // DTMF counting is delegated to the DTMF helper, keyed by the channel
                    // emergency-sequence field name and the signalling id.
                    case cpcvnw_networkType_t.cpcvnw_dtmf:
                        if (TierSupport.gobjLocalTier.DTMF.CountSequencesBySigSys(tier, "DSDBM_CHANNEL_EMERGENCY_SEQUENCE", networkSigID) == 0)
                        {
                            msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_Tk0_ButNoEmergencySequenceIsDefinedForThatNetworkYouMustEi1;
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), networkSigID.ToString());
                            return false;
                        }
                        break;
                    // MDC1200 qualifies when any item-146 record matching the signalling id has a
                    // non-empty emergency hex sequence. Matched records with an empty hex do not
                    // count.
                    case cpcvnw_networkType_t.cpcvnw_mdc1200:
                        bool hasSequence = false;
                        IdbItem mdc1200Item = provider.Items[146];
                        int[] mdc1200Recs = null;
                        // mdc1200Recs is enumerated only when the search reports a match.
                        if (mdc1200Item.FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", networkSigID, ref mdc1200Recs))
                        {
                            foreach (var recs in mdc1200Recs)
                            {
                                if (!String.IsNullOrEmpty(mdc1200Item.Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].get_ValueString(recs)))
                                {
                                    hasSequence = true;
                                    break;
                                }
                            }
                        }

                        // hasSequence stays false both when no record matched and when every match
                        // had an empty hex; both cases give the same message.
                        if (!hasSequence)
                        {
                            msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_Tk0_ButNoEmergencySequenceIsDefinedForThatNetworkYouMustEi2;
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), networkSigID.ToString());
                            return false;
                        }
                        break;
                }
            }

            // Conventional networks skip the sweep over dedicated channels. Every other type runs
            // it, including the types already checked above.
            if (networkSigType != cpcvnw_networkType_t.cpcvnw_conventional)
            {
                // Filled by AnyDedicatedChannelsThisNetwork with the item-1123 record numbers of
                // dedicated Em channels whose network id equals networkId. It stays null when that
                // method returns false.
                int[] DedicatedChansRecs = null;

                // Checking to see whether any of the dedicated channels are from this network and don't have emergency sequences.
                if (AnyDedicatedChannelsThisNetwork(tier, networkRecord, networkId, ref DedicatedChansRecs))
                {
                    // If yes, prompt user that they need to define an emergency sequence on their dedicated channel.
                    foreach (int chanRecs in DedicatedChansRecs)
                    {
                        // The first dedicated channel on this network without an emergency
                        // sequence stops the check, so the user sees one channel per attempt.
                        if (String.IsNullOrEmpty(channelItem.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(chanRecs)))
                        {
                            int zoneN = channelItem.Fields["ZoneId"].get_ValueLong(chanRecs);
                            int chanN = channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(chanRecs);

                            msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedEmergencyCalloutOnNetwork_ButAtLeastOneChannelOnThisNetworkIsInUseAsADedicatedEm;
                            string chanLabel = provider.Items[1123].Fields["ChannelLabel"].get_ValueString(chanRecs);
                            // Channel number, label, zone id and zone label fill the message after
                            // the network id.
                            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), chanN.ToString(), chanLabel, zoneN.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, zoneN));
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Decides whether the emergency sequence at lngRec may be deleted; lngSigType picks the
        /// preset item. An empty sequence, or one that no channel of the same signalling system
        /// carries, passes at once. If a channel carrying it is a dedicated Em channel whose
        /// network has callout on, deletion is refused. Otherwise the user confirms. On Yes the
        /// sequence text is blanked in every matching channel record of items 5 and 1123 and true
        /// is returned; on No false is returned.
        /// </summary>
        public bool CanDeleteEmergencySequence(Itier objTier, int lngSigType, int lngRec)
        {
            bool blnDeleteOK = false;
            int[] arrRecs = null;
            string strMsgboxString = string.Empty;
            int lngNetworkRecCount = 0;
            int lngSigId = 0;
            string strSequence = string.Empty;
            int[] arrAllChanRecs = null;
            int[] arrChann = null;
            int Count = 0;
            int iRec = 0;
            int ZoneRec = 0;

            // Key pair used by FindMatchBinary to locate a dedicated channel's item-1123 record
            // from its zone and channel number.
            string[] arrKeys = new string[2];
            arrKeys[0] = "ZoneID";
            arrKeys[1] = "DSDBM_CHANNEL_CHANNEL_NUMBER";

            blnDeleteOK = true;

            //Get info about the sequence by sigtype
            Iprovider provider = objTier.CurrentProvider;
            // lngSigType 1 reads item 1082, 2 reads item 1128 and 4 reads item 146. Any other
            // value leaves the sequence empty, so the method returns true right after the switch.
            switch (lngSigType)
            {
                case 1: //selcall
                    {
                        IdbItem selcallItem = provider.Items[1082];
                        // Record count of the preset item, kept for the selcall prompt that is
                        // asked only when the item holds exactly one record.
                        lngNetworkRecCount = selcallItem.RecordCount;
                        strSequence = selcallItem.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(lngRec);
                        lngSigId = selcallItem.Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].get_ValueLong(lngRec);
                        break;
                    }
                case 2: //dtmf
                    {
                        IdbItem dtmfItem = provider.Items[1128];
                        lngNetworkRecCount = dtmfItem.RecordCount;
                        strSequence = dtmfItem.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].get_ValueString(lngRec);
                        lngSigId = dtmfItem.Fields["DTMFNetworkPresetSeqSigSysID"].get_ValueLong(lngRec);
                        break;
                    }
                case 4: //mdc
                    {
                        IdbItem mdc1200Item = provider.Items[146];
                        lngNetworkRecCount = mdc1200Item.RecordCount;
                        strSequence = mdc1200Item.Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].get_ValueString(lngRec);
                        lngSigId = mdc1200Item.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].get_ValueLong(lngRec);
                        break;
                    }
                default:
                    lngNetworkRecCount = -1;
                    strSequence = string.Empty;
                    lngSigId = -1;
                    break;
            }

            // Binary comparison with the empty string. An empty sequence cannot be referenced by a
            // channel, so deletion is allowed without further checks.
            if (Strings.StrComp(strSequence, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                return blnDeleteOK;

            // Starts true and is cleared when neither channel item holds the text, or when
            // filtering leaves no record in either.
            bool blnChanInUse = true;

            IdbItem x5Item = provider.Items[5];
            IdbItem x1123Item = provider.Items[1123];

            // Both searches match on the sequence text alone. Channels of other signalling systems
            // that carry the same text are found here too, and the filter below removes them.
            bool blnSys5Found = x5Item.FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", strSequence, ref arrRecs);

            bool blnExpandedChanFound = x1123Item.FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", strSequence, ref arrAllChanRecs);

            if (!blnExpandedChanFound && !blnSys5Found)
                blnChanInUse = false;

            if (blnChanInUse)
            {
                // FilterChannelRecs keeps only records whose channel signalling id and type equal
                // the sequence's. It returns the single-element array {-1} when none remain.
                if (blnSys5Found)
                    arrRecs = FilterChannelRecs(objTier, arrRecs, 5, lngSigId, lngSigType);
                if (blnExpandedChanFound)
                    arrAllChanRecs = FilterChannelRecs(objTier, arrAllChanRecs, 1123, lngSigId, lngSigType);
                // The && keeps arrRecs[0] from being read when the search found nothing. After
                // filtering, a first element of -1 marks an empty result.
                blnSys5Found = blnSys5Found && arrRecs[0] != -1;
                blnExpandedChanFound = blnExpandedChanFound && arrAllChanRecs[0] != -1;

                if (!blnSys5Found && !blnExpandedChanFound)
                {
                    blnChanInUse = false;
                }
            }

            if (!blnChanInUse)
                return blnDeleteOK;

            // Combine the 2 arrays into 1
            VLong vLongArrayRecs = new VLong();

            // The merged list holds item-5 and item-1123 record numbers together, and Capacity is
            // set to their total before the adds.
            Count = 0;
            if (blnSys5Found)
                Count += arrRecs.Length;
            if (blnExpandedChanFound)
                Count += arrAllChanRecs.Length;

            vLongArrayRecs.Capacity = Count;

            if (blnSys5Found)
            {
                foreach (int rec in arrRecs)
                    vLongArrayRecs.Add(rec);
            }

            if (blnExpandedChanFound)
            {
                foreach (int rec in arrAllChanRecs)
                    vLongArrayRecs.Add(rec);
            }

            // Check this list vs dedicated channel list to see whether deleted sequence is used as Emergency for any of those channels.
            if (provider.Items[53].FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, ref arrChann))
            {
                // Each dedicated Em record is mapped to its item-1123 channel record. That record
                // is then looked up in the merged list to see whether the channel uses the
                // sequence.
                var arrEmChans = provider.Items[53].GetValuesAtRecNums(arrChann, new[] { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" });
                for (iRec = 0; iRec <= arrEmChans.GetUpperBound(0); iRec++)
                {
                    ZoneRec = provider.Items[1123].FindMatchBinary(arrKeys, arrEmChans[iRec, 0], arrEmChans[iRec, 1]);
                    if (vLongArrayRecs.Find(ZoneRec) != -1)
                    {
                        // The channel's own network record selects the item-53 CalloutType. A
                        // non-zero value means callout is on there, so the sequence must stay.
                        int netWorkRecNumber = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, ZoneRec, 1123);

                        // This sequence is already used by dedicated channel.
                        if (provider.Items[53].Fields["CalloutType"].get_ValueLong(netWorkRecNumber) != 0)
                        {
                            strMsgboxString = TerminalSupportSoftwareResources.Properties.Resources.ThisEmergencySequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereCalloutHasBeenSetT;
                            objTier.Messenger.MsgBox(strMsgboxString, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }

            // prompt the user
            bool blnDelete = false;
            if (blnChanInUse)
            {
                // Deletion goes ahead only on Yes. No leaves blnDeleteOK false and nothing changes
                // in the channel items.
                strMsgboxString = TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR;

                if (objTier.Messenger.MsgBox(strMsgboxString, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    blnDelete = true;
                else
                    blnDeleteOK = false;
            }
            else
            {
                // if this sigtype is a selcall system and update channels is non selected
                // then prompt the user
                if (lngSigType == 1 && lngNetworkRecCount == 1) // selcall
                {
                    if (provider.Items[1082].Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].get_ValueLong(1) == 1)
                    {
                        strMsgboxString = TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR;

                        if (objTier.Messenger.MsgBox(strMsgboxString, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                            blnDelete = true;
                        else
                            blnDeleteOK = false;
                    }
                }
            }

            // Only the filtered records are blanked, so channels on other signalling systems that
            // carry the same text keep it.
            if (blnDelete)
            {
                // delete sequences from sys5 and expanded
                if (blnSys5Found)
                {
                    foreach (int i in arrRecs)
                        provider.Items[5].Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(i, string.Empty);
                }

                if (blnExpandedChanFound)
                {
                    foreach (int i in arrAllChanRecs)
                        provider.Items[1123].Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(i, string.Empty);
                }
                blnDeleteOK = true;
            }
            return blnDeleteOK;
        }

        /// <summary>
        /// Blocks deleting the auto-acknowledge sequence while item 1080 holds exactly one record
        /// and a selcall network on the current selcall system uses auto-ack by sequence. With any
        /// other record count the check is skipped and true returns.
        /// </summary>
        public bool CanDeleteAutoAckSequence(Itier objTier)
        {
            int[] AckRecs = null;

            var provider = objTier.CurrentProvider;

            // Make sure it doesn't have any networks using it
            if (provider.Items[1080].RecordCount == 1)
            {
                // The current selcall system id is SignalSystemId in item 29, at the record number
                // stored in the first record of the CURRENTSELCALLNUMBER field.
                int Rec = provider.Items[29].Fields["SignalSystemId"].get_ValueLong(provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1));

                if (provider.Items[21].FindMatchesLong("NetworkSignallingID", Rec, ref AckRecs))
                {
                    foreach (int rec in AckRecs)
                    {
                        // A network blocks the deletion only when it is selcall and its
                        // AutoAckType is ack-by-sequence. A network sharing the id with another
                        // type or mode does not block.
                        if (provider.Items[21].Fields["SignallingType"].get_ValueLong(rec) ==
                                (int)cpcvnw_networkType_t.cpcvnw_selcall &&
                            provider.Items[21].Fields["AutoAckType"].get_ValueLong(rec) ==
                                (int)pscvnw_autoAckType_t.cpcvaa_ackBySequence)
                        {
                            var scMsg =
                                TerminalSupportSoftwareResources.Properties.Resources.ThisAutoAcknowledgementSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasAutoAckno;
                            objTier.Messenger.MsgBox(scMsg, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }
            return true;
        }

	    /// <summary>
	    /// Decides whether the ANI sequence at lngRec may be deleted; lngSigType 1 reads item 1078,
	    /// 2 reads item 1127 and 4 reads item 146. An empty sequence passes at once. Use on
	    /// channels is judged from item-1123 matches after filtering by signalling system. A
	    /// dedicated Em channel using it on a network with CyclingAni on blocks deletion. When the
	    /// preset item holds one record, a network of the same system and type with PTT signalling
	    /// or cycling ANI also blocks it. Otherwise the user confirms, and the text is blanked.
	    /// </summary>
	    public bool CanDeleteANISequence(Itier objTier, int lngSigType, int lngRec)
	    {
	        int[] recordsArray = null;
            VLong vLongArrayRecs;

	        bool blnDeleteOk = true;

	        string strMsg = string.Empty;
	        int lngNetworkRecCount = 0;
	        int lngSignallingID = 0;
	        int lngZoneRec = 0;
	        int lngNetRec = 0;

	        string strSequence = string.Empty;
	        int[] arrAllChanRecs = null;
	        int lngCount = 0;
	        bool blnChanInUse = false;
	        bool blnDelete = false;
	        int[] arrRecs = null;

	        // Keys for locating a dedicated channel's item-1123 record by zone and channel number.
	        string[] arrKeys = new string[2];
	        arrKeys[0] = "ZoneID";
	        arrKeys[1] = "DSDBM_CHANNEL_CHANNEL_NUMBER";

	        Iprovider provider = objTier.CurrentProvider;
            IdbItem networkItem = provider.Items[21];
            IdbItem emergencyItem = provider.Items[53];

	        // Unknown lngSigType values leave the sequence empty and end the method with true.
	        switch (lngSigType)
	        {
	            case 1: //selcall
	                var selcallItem = provider.Items[1078];
	                lngNetworkRecCount = selcallItem.RecordCount;
	                strSequence = selcallItem.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(lngRec);
	                lngSignallingID = selcallItem.Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].get_ValueLong(lngRec);
	                break;
	            case 2: //dtmf
	                var dtmfItem = provider.Items[1127];
	                lngNetworkRecCount = dtmfItem.RecordCount;
	                strSequence = dtmfItem.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].get_ValueString(lngRec);
	                lngSignallingID = dtmfItem.Fields["DTMFNetworkPresetSeqSigSysID"].get_ValueLong(lngRec);
	                break;
	            case 4: //mdc
	                var mdc1200Item = provider.Items[146];
	                lngNetworkRecCount = mdc1200Item.RecordCount;
	                strSequence = mdc1200Item.Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(lngRec);
	                lngSignallingID = mdc1200Item.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].get_ValueLong(lngRec);
	                break;
	            default:
	                lngNetworkRecCount = -1;
	                strSequence = string.Empty;
	                lngSignallingID = -1;
	                break;
            }

	        if (Strings.StrComp(strSequence, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
	            return blnDeleteOk;

            // Both channel items are searched by the ANI text. The item-1123 results decide
            // whether the sequence is in use; the item-5 results are only filtered and blanked.
            bool blnExpandedChanFound = provider.Items[1123].FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", strSequence, ref recordsArray);
            bool blnSys5Found = provider.Items[5].FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", strSequence, ref arrAllChanRecs);

	        blnChanInUse = blnExpandedChanFound;

            if (blnChanInUse)
            {
                if (blnExpandedChanFound)
                    recordsArray = FilterChannelRecs(objTier, recordsArray, 1123, lngSignallingID, lngSigType);
                if (blnSys5Found)
                    arrAllChanRecs = FilterChannelRecs(objTier, arrAllChanRecs, 5, lngSignallingID, lngSigType);
                // A filtered array of {-1} means no item-1123 channel of this signalling system
                // carries the text.
                if (recordsArray[0] == -1)
                    blnChanInUse = false;
            }

            if (blnChanInUse)
            {
                vLongArrayRecs = new VLong();

                if (blnExpandedChanFound)
                    lngCount = recordsArray.Length;

                // Capacity comes from the item-1123 results only, matching the records added
                // below.
                vLongArrayRecs.Capacity = lngCount;

                if (recordsArray[0] != -1)
                {
                    foreach (int rec in recordsArray)
                        vLongArrayRecs.Add(rec);
                }

                // Make sure the sequence isn't used on a dedicated emergency channel with emergency ANI
                if (emergencyItem.FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, ref arrRecs))
                {
                    // Each dedicated Em channel is mapped to its item-1123 record. If that record
                    // uses the sequence and its network has CyclingAni set to 1, deletion is
                    // refused with a message.
                    object[,] arrEmChans = emergencyItem.GetValuesAtRecNums(arrRecs, new[] { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" });
                    for (int iRec = 0; iRec <= arrEmChans.GetUpperBound(0); iRec++)
                    {
                        lngZoneRec = provider.Items[1123].FindMatchBinary(arrKeys, arrEmChans[iRec, 0], arrEmChans[iRec, 1]);
                        if (vLongArrayRecs.Find(lngZoneRec) != -1)
                        {
                            lngNetRec = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngZoneRec, 1123);
                            if (emergencyItem.Fields["CyclingAni"].get_ValueLong(lngNetRec) == 1)
                            {
                                strMsg =
                                    TerminalSupportSoftwareResources.Properties.Resources.
                                        ThisAniSequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereEmergencyAniHasBeenSelec;
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                                return false;
                            }
                        }
                    }
                }
            }

            // Make sure it doesn't have any networks using it
            if (lngNetworkRecCount == 1)
            {
                // Both NetworkSignallingID and SignallingType must match, so a network of another
                // type with the same id does not block. The loop stops at the first blocking
                // network and leaves blnDeleteOk false.
                if (networkItem.FindMatches(new[] {"NetworkSignallingID", "SignallingType"},
                                            new object[] {lngSignallingID, lngSigType}, ref arrRecs))
                {
                    foreach (int rec in arrRecs)
                    {
                        if (networkItem.Fields["SignallingOnPTTRelease"].get_ValueLong(rec) == 1 |
                            networkItem.Fields["SignallingOnPTTPress"].get_ValueLong(rec) == 1)
                        {
                            strMsg =
                                TerminalSupportSoftwareResources.Properties.Resources.
                                    ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasSignallingOnPttPressOrSig;
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                            blnDeleteOk = false;
                            break;
                        }
                        // Item 53 is read with rec, the item-21 record number, since the two items
                        // share record numbers.
                        if (emergencyItem.Fields["CyclingAni"].get_ValueLong(rec) == 1)
                        {
                            strMsg =
                                TerminalSupportSoftwareResources.Properties.Resources.
                                    ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasEmergencyAniEnabledAnAniS;
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                            blnDeleteOk = false;
                            break;
                        }
                    }
                }
            }

            blnDelete = false;
            // The & evaluates both flags. The prompt appears only when nothing blocked the
            // deletion and at least one filtered channel uses the sequence.
            if (blnDeleteOk & blnChanInUse)
            {
                strMsg =
                    TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR;

                if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    blnDelete = true;
                else
                    blnDeleteOk = false;
            }
            else if (lngSigType == 1 && lngNetworkRecCount == 1) // selcall
            {
                // Here only a selcall preset item holding one record, whose update-channels flag
                // in record 1 is 1, prompts the user.
                if (provider.Items[1078].Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].get_ValueLong(1) == 1)
                {
                    strMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR;

                    if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                        blnDelete = true;
                    else
                        blnDeleteOk = false;
                }
            }

            if (blnDelete)
            {
                // Item-5 records are blanked only when their filtered list is not the {-1} marker.
                if (blnSys5Found && arrAllChanRecs[0] != -1)
                {
                    foreach (int rec in arrAllChanRecs)
                        provider.Items[5].Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(rec, string.Empty);
                }

                if (blnExpandedChanFound)
                {
                    foreach (int rec in recordsArray)
                        provider.Items[1123].Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(rec, string.Empty);
                }
                // A confirmed deletion reports true after the blanking.
                blnDeleteOk = true;
            }
	        return blnDeleteOk;
        }

        /// <summary>
        /// Checks only a change of auto-ack to ack-by-sequence, and only on selcall networks: item
        /// 1079 must then hold a sequence for the network's signalling id. Other values and
        /// signalling types return true.
        /// </summary>
        public bool CanSetAutoAckType(Itier objTier, object varValue, int lngNetRec)
        {
            bool blnICanDoIt = true;
            // The incoming UI value is an object and is converted to int for the enum comparison.
            if (Convert.ToInt32(varValue) == (int)pscvnw_autoAckType_t.cpcvaa_ackBySequence)
            {
                // Likewise when we turn auto ack by sequence on, we must check to see that the
                // Network's signalling system has an ack sequence.
                string msg = String.Empty;

                var provider = objTier.CurrentProvider;
                int NetworkID = provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngNetRec);
                int SignallingType = provider.Items[21].Fields["SignallingType"].get_ValueLong(lngNetRec);
                int NetworkSigID = provider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(lngNetRec);
                
                switch (SignallingType)
                {
                    case (int)cpcvnw_networkType_t.cpcvnw_selcall:
                        // A zero count in item 1079 means the selcall system has no auto-ack
                        // sequence. The setting is refused after a message naming the network and
                        // system ids.
                        if (provider.Items[1079].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", NetworkSigID) == 0)
                        {
                            msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedAutoAcknowledgementBySequenceOnNetwork_Tk0_ButNoAutoAcknowledgeSequenceIsDefinedForT;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, NetworkID.ToString(), NetworkSigID.ToString());
                            blnICanDoIt = false;
                        }
                        else
                            blnICanDoIt = true;
                        break;
                }
            }

            return blnICanDoIt;
        }

        /// <summary>
        /// Only a change to send-callout is checked: the network's signalling system must then own
        /// an ANI sequence. Selcall counts item 1077, DTMF looks in item 66 for a preset of type
        /// 101 to 105 with the system id, and MDC1200 needs a non-empty ANI hex in item 146. A
        /// missing sequence shows a message and returns false; other types return true.
        /// </summary>
        public bool CanSetPTTSignalling(Itier objTier, object varValue, int lngNetRec)
        {
            string msg = string.Empty;
            int[] recordsArray = null;
            bool blnFound = false;
            bool blnICanDoIt = true;
            if (Convert.ToInt32(varValue) != (int)pscvnw_ptt1Option_t.cpcvpt_sendCallout)
                return blnICanDoIt;

            // We turned send callout true
            // We should check that this network's signalling type has an ANI sequence in it otherwise the callout is pointless and
            // choosing it should be denied
            var objProvider = objTier.CurrentProvider;
            int lngNetworkId = objProvider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngNetRec);
            int lngNetworkSignalType = objProvider.Items[21].Fields["SignallingType"].get_ValueLong(lngNetRec);
            int lngNetworkSignalID = objProvider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(lngNetRec);
            IdbField dtmfPresetSeqTypeField;

            switch (lngNetworkSignalType)
            {
                case (int)cpcvnw_networkType_t.cpcvnw_selcall:
                    if (objProvider.Items[1077].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetworkSignalID) == 0)
                    {
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingOnNetwork_Tk0_ButNoAniSequenceIsDefinedForThatNetworkYouMustSpecifyAnAn;
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNetworkId.ToString(), lngNetworkSignalID.ToString());
                        blnICanDoIt = false;
                    }
                    else
                        blnICanDoIt = true;
                    break;
                case (int)cpcvnw_networkType_t.cpcvnw_dtmf:
                    // Preset types 101 to 105 are the same range CyclingAniEnabled treats as ANI
                    // presets. A false return leaves recordsArray unread and blnFound false.
                    if (objProvider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, ref recordsArray))
                    {
                        dtmfPresetSeqTypeField = objProvider.Items[66].Fields["DTMFNetworkPresetSeqSigSysID"];
                        foreach (int rec in recordsArray)
                        {
                            // Each ANI preset's signalling system id is compared with the
                            // network's, and one hit is enough.
                            if (dtmfPresetSeqTypeField.get_ValueLong(rec) == lngNetworkSignalID)
                            {
                                blnFound = true;
                                break;
                            }
                        }
                    }
                    else
                        blnFound = false;
                    if (!blnFound)
                    {
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingOnNetwork_Tk0_ButNoAniSequenceIsDefinedForThatNetworkYouMustSpecifyAnAn1;
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNetworkId.ToString(), lngNetworkSignalID.ToString());
                        blnICanDoIt = false;
                    }
                    else
                        blnICanDoIt = true;
                    break;
                case (int)cpcvnw_networkType_t.cpcvnw_mdc1200:
                    blnFound = false;
                    if (objProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetworkSignalID, ref recordsArray))
                    {
                        foreach (int rec in recordsArray)
                        {
                            // A matching MDC1200 record with an empty ANI hex does not count.
                            if (!String.IsNullOrEmpty(objProvider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(rec)))
                            {
                                blnFound = true;
                                break;
                            }
                        }
                    }
                    if (!blnFound)
                    {
                        msg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveActivatedPttSignallingOnNetwork_Tk0_ButNoAniSequenceIsDefinedForThatNetworkYouMustSpecifyAnAn2;
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNetworkId.ToString(), lngNetworkSignalID.ToString());
                        blnICanDoIt = false;
                    }
                    else
                        blnICanDoIt = true;

                    break;
            }

            return blnICanDoIt;
        }

        /// <summary>
        /// Pushes pending selcall preset sequences into channel records. Items 1078, 1080 and 1082
        /// are visited in turn. An item with at least one record and DSDBM_PCA_UPDATE_CHANNELS_FLAG
        /// of 1 in record 1 has its first sequence written through SetChannelPresetSequence. The
        /// target is the ANI, auto-ack or emergency field of every channel on a selcall network of
        /// the current system. The flag is then cleared. Returns true.
        /// </summary>
        public bool UpdateChannelsForPresetSequences(Itier objTier)
        {
            string strField = String.Empty;
            var prov = objTier.CurrentProvider;

            // Current selcall system id: SignalSystemId in item 29, at the record held in the
            // CURRENTSELCALLNUMBER field.
            int lngNetSigId = prov.Items[29].Fields["SignalSystemId"].get_ValueLong(prov.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1));

            // recCounter steps by two through 1078, 1080 and 1082, and the switch below maps them
            // to the ANI, auto-ack and emergency channel fields.
            for (int recCounter = 1078; recCounter <= 1082; recCounter += 2)
            {
                if (prov.Items[recCounter].RecordCount >= 1)
                {
                    int updateFlag = prov.Items[recCounter].Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].get_ValueLong(1);

                    if (updateFlag == 1)
                    {
                        string seqValue =
                            prov.Items[recCounter].Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(1);

                        switch (recCounter)
                        {
                            case 1078:
                                strField = "DSDBM_CHANNEL_ANI_SEQUENCE";
                                break;
                            case 1080:
                                strField = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE";
                                break;
                            case 1082:
                                strField = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";
                                break;
                            default:
                                break;
                        }

                        SetChannelPresetSequence(objTier, strField, seqValue, lngNetSigId);
                        // Clearing the flag after the copy means a later call will not copy the
                        // same sequence again until the flag is set once more.
                        prov.Items[recCounter].Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].set_ValueLong(1, 0);
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// After a network switches signalling, rewrites the sequence fields of every item-5 and
        /// item-1123 channel on this network from the presets of the new system. Returns false
        /// without changes when newSigType is 0 or newSigId is -1; otherwise true. Selcall copies
        /// items 1077, 1079 and 1081 into the ANI, auto-ack and emergency fields. DTMF copies type
        /// 101 to 105 presets into ANI and 106 to 110 into emergency. MDC1200 joins the ANI or
        /// emergency hex with the radio id hex. A field with no preset for the new system keeps its
        /// old value.
        /// </summary>
        public bool UpdateChannelPresetsForNetworkSigTypeChange(Itier objTier, int newSigId, int newSigType, int lngRec)
        {
            var provider = objTier.CurrentProvider;

            // NetworkIDTracker is the id that channel records store in ChannelNetworkIdUI, so it
            // selects this network's channels.
            int lngNetId = provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngRec);
            int[] recordsArray = null;
            int[] chanRecordsArray = null;

            // A zero type or a system id of -1 is rejected before any channel is touched.
            if (newSigType == 0 || newSigId == -1)
                return false;

            const string cExpndedChanAfterCopyQuery = "DSDBM_CHANNEL_ANI_SEQUENCE";
            const string cExpndedChanAfterCopyAutoAck = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE";
            const string cExpndedChanAfterCopyEmergency = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";

            string fieldName = string.Empty;
            string seqValue = string.Empty;
            int[] recordset = null;
            int addr = 0;
            string xSiteValue = string.Empty;
            string mdc1200Recs = string.Empty;
            string mdc1200DeviceId = string.Empty;

            // Channel records of both items are collected before the switch. When neither item has
            // a channel on this network, nothing is written.
            var sys5ChannelsExist = provider.Items[5].FindMatchesLong("ChannelNetworkIdUI", lngNetId, ref recordsArray);
            var expandedChannelsExist = provider.Items[1123].FindMatchesLong("ChannelNetworkIdUI", lngNetId, ref chanRecordsArray);

            if (sys5ChannelsExist || expandedChannelsExist)
            {

                switch (newSigType)
                {
                    case (int) cpcvnw_networkType_t.cpcvnw_selcall:
                        // i takes 1077, 1079 and 1081, mapped in turn to the ANI, auto-ack and
                        // emergency channel fields.
                        for (int i = 1077; i <= 1081; i = i + 2)
                        {
                            if (provider.Items[i].FindMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", newSigId,
                                                                  ref recordset))
                            {
                                switch (i)
                                {
                                    case 1077:
                                        fieldName = cExpndedChanAfterCopyQuery;
                                        break;
                                    case 1079:
                                        fieldName = cExpndedChanAfterCopyAutoAck;
                                        break;
                                    case 1081:
                                        fieldName = cExpndedChanAfterCopyEmergency;
                                        break;
                                }

                                // Only the first preset record matching the new system is copied.
                                // A field whose item has no match keeps its old value.
                                seqValue =
                                    provider.Items[i].Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(recordset[0]);

                                if (sys5ChannelsExist)
                                    provider.Items[5].UpdateRecordsString(fieldName, recordsArray,
                                                                                       seqValue);
                                if (expandedChannelsExist)
                                    provider.Items[1123].UpdateRecordsString(fieldName, chanRecordsArray,
                                                                                       seqValue);
                            }
                        }
                        break;
                    case (int) cpcvnw_networkType_t.cpcvnw_dtmf:

                        // DTMF rewrites two fields: types 101 to 105 feed the ANI field and 106 to
                        // 110 feed the emergency field. The auto-ack field is left as it was.
                        for (int i = 0; i <= 1; i++)
                        {
                            int minLimit = 0;
                            int maxLimit = 0;
                            switch (i)
                            {
                                case 0:

                                    fieldName = cExpndedChanAfterCopyQuery;
                                    minLimit = 101;
                                    maxLimit = 105;

                                    break;
                                case 1:

                                    fieldName = cExpndedChanAfterCopyEmergency;
                                    minLimit = 106;
                                    maxLimit = 110;

                                    break;
                            }

                            if (provider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType",
                                                                                              minLimit, maxLimit,
                                                                                              ref recordset))
                            {
                                object[] recordsValues = null;
                                // Narrows the type-range records to those of the new system id and
                                // returns their sequence text; the first value is written to the
                                // channels.
                                if (provider.Items[66].GetValuesAtRecNumsByFilterLong(
                                    "DTMFNetworkPresetSeqSigSysID", newSigId, false, recordset, ref recordsValues,
                                    "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"))
                                {

                                    if (sys5ChannelsExist)
                                        provider.Items[5].UpdateRecordsString(fieldName, recordsArray,
                                                                                           Convert.ToString(
                                                                                               recordsValues[0]));
                                    if (expandedChannelsExist)
                                        provider.Items[1123].UpdateRecordsString(fieldName, chanRecordsArray,
                                                                                           Convert.ToString(
                                                                                               recordsValues[0]));
                                }
                            }
                        }
                        break;
                    case (int) cpcvnw_networkType_t.cpcvnw_mdc1200:

                        // MDC1200 rewrites the ANI and emergency fields; the auto-ack field is
                        // left as it was.
                        for (int i = 0; i <= 1; i++)
                        {
                            switch (i)
                            {
                                case 0:
                                    fieldName = cExpndedChanAfterCopyQuery;
                                    xSiteValue = "DSDBM_MDC1200_ANI_SEQUENCE_HEX";
                                    break;
                                case 1:
                                    fieldName = cExpndedChanAfterCopyEmergency;
                                    xSiteValue = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX";
                                    break;
                            }

                            // Looks up the MDC1200 record by system id through the provider-wide
                            // field. The chosen hex sequence is then joined with the radio id hex;
                            // for example 'A1' and 'B2' give 'A1B2'.
                            addr = provider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(newSigId);

                            mdc1200Recs = provider.get_Field(xSiteValue).get_ValueString(addr);
                            mdc1200DeviceId = provider.get_Field("DSDBM_MDC1200_RADIO_ID_HEX").get_ValueString(addr);

                            seqValue = mdc1200Recs + mdc1200DeviceId;

                            if (sys5ChannelsExist)
                                provider.Items[5].UpdateRecordsString(fieldName, recordsArray, seqValue);
                            if (expandedChannelsExist)
                                provider.Items[1123].UpdateRecordsString(fieldName, chanRecordsArray,
                                                                                   seqValue);
                        }
                        break;
                }
            }

            // True is returned whether or not any channel was updated.
            return true;
        }

        /// <summary>
        /// Writes strSequence into field strFieldName of every item-1123 and item-5 channel on a
        /// selcall network whose NetworkSignallingID equals lngSelcallId. Networks of other types
        /// sharing that id are skipped. Returns true even when nothing matched.
        /// </summary>
        public bool SetChannelPresetSequence(Itier objTier, string strFieldName, string strSequence, int lngSelcallId)
        {
            // Both arrays start empty. Each search replaces recordsArray, and the update that
            // follows uses that result before the next search overwrites it.
            int[] NetRecord = { };
            int[] recordsArray = { };
            var provider = objTier.CurrentProvider;

            if (provider.Items[21].FindMatchesLong("NetworkSignallingID", lngSelcallId, ref NetRecord))
            {
                foreach (int TempRecordNr in NetRecord)
                {
                    if (provider.Items[21].Fields["SignallingType"].get_ValueLong(TempRecordNr) ==
                        (int)cpcvnw_networkType_t.cpcvnw_selcall)
                    {
                        // Update expanded channels with the default sequence
                        if (provider.Items[1123].FindMatchesLong("ChannelNetworkIdUI",
                                                                           provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(TempRecordNr),
                                                                           ref recordsArray))
                        {
                            provider.Items[1123].UpdateRecordsString(strFieldName, recordsArray, strSequence);
                        }

                        // Update system 5 channels
                        if (provider.Items[5].FindMatchesLong("ChannelNetworkIdUI",
                                                                           provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(TempRecordNr),
                                                                           ref recordsArray))
                        {
                            provider.Items[5].UpdateRecordsString(strFieldName, recordsArray, strSequence);
                        }
                    }

                }
            }
            return true;
        }

        /// <summary>
        /// Fills the ANI, auto-ack and emergency sequence fields of one item-5 channel, lngRec,
        /// from the presets of the network whose NetworkIDTracker equals vntValue. The sources
        /// match UpdateChannelPresetsForNetworkSigTypeChange: selcall items 1077, 1079 and 1081,
        /// the DTMF type ranges in item 66, and the MDC1200 hex plus radio id. Only the first
        /// matching network record is used. A field with no preset keeps its value, and the result
        /// is true in every path.
        /// </summary>
        public bool UpdateSingleChannelPresets(Itier objTier, object vntValue, int lngRec)
        {
            const string cExpndedChanAfterCopyQuery = "DSDBM_CHANNEL_ANI_SEQUENCE";
            const string cExpndedChanAfterCopyAutoAck = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE";
            const string cExpndedChanAfterCopyEmergency = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";
            int netId = Convert.ToInt32(vntValue);
            int signallingType = 0, sigSignallingId = 0;
            int[] recordsArray = null;
            int addr = 0;
            string fieldName = string.Empty;
            string seqValue = string.Empty;
            int[] recordset = null;
            int minLimit = 0;
            int maxLimit = 0;
            string xSiteValue = string.Empty;
            int xSiteAddr = 0;
            string mdc1200Recs = string.Empty;
            string mdc1200DeviceId = string.Empty;

            var provider = objTier.CurrentProvider;

            if (provider.Items[21].FindMatchesLong("NetworkIDTracker", netId, ref recordsArray))
            {
                // The first matching network record supplies the signalling type. Its system id is
                // read only when the type is non-zero; otherwise it stays 0.
                signallingType = provider.Items[21].Fields["SignallingType"].get_ValueLong(recordsArray[0]);

                if (signallingType != 0)
                {
                    sigSignallingId = provider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(recordsArray[0]);
                }

                switch (signallingType)
                {
                    case (int)cpcvnw_networkType_t.cpcvnw_selcall:
                        // x takes 1077, 1079 and 1081. The field name is set before the search, so
                        // a failed search just skips that field.
                        for (int x = 1077; x <= 1081; x = x + 2)
                        {
                            switch (x)
                            {
                                case 1077:
                                    fieldName = cExpndedChanAfterCopyQuery;
                                    break;
                                case 1079:
                                    fieldName = cExpndedChanAfterCopyAutoAck;
                                    break;
                                case 1081:
                                    fieldName = cExpndedChanAfterCopyEmergency;
                                    break;
                            }

                            if (provider.Items[x].FindMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", sigSignallingId,
                                                                  ref recordset))
                            {
                                seqValue =
                                    provider.Items[x].Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(
                                        recordset[0]);
                                provider.Items[5].Fields[fieldName].
                                    set_ValueString(lngRec, seqValue);
                            }
                        }
                        break;
                    case (int)cpcvnw_networkType_t.cpcvnw_dtmf:

                        // DTMF writes only the ANI and emergency fields, using the same 101 to 105
                        // and 106 to 110 ranges as the network-wide update.
                        for (int i = 0; i <= 1; i++)
                        {
                            switch (i)
                            {
                                case 0:
                                    fieldName = cExpndedChanAfterCopyQuery;
                                    minLimit = 101;
                                    maxLimit = 105;

                                    break;
                                case 1:
                                    fieldName = cExpndedChanAfterCopyEmergency;
                                    minLimit = 106;
                                    maxLimit = 110;

                                    break;
                            }

                            if (provider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType",
                                                                                              minLimit, maxLimit,
                                                                                              ref recordset))
                            {
                                object[] recordsValues = null;
                                if (provider.Items[66].GetValuesAtRecNumsByFilterLong(
                                    "DTMFNetworkPresetSeqSigSysID", sigSignallingId, false, recordset, ref recordsValues,
                                    "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"))
                                {
                                    provider.Items[5].Fields[fieldName].
                                        set_ValueString(lngRec, Convert.ToString(recordsValues[0]));
                                }
                            }
                        }
                        fieldName = cExpndedChanAfterCopyAutoAck;

                        break;
                    case (int)cpcvnw_networkType_t.cpcvnw_mdc1200:

                        for (int i = 0; i <= 1; i++)
                        {
                            switch (i)
                            {
                                case 0:
                                    fieldName = cExpndedChanAfterCopyQuery;
                                    xSiteValue = "DSDBM_MDC1200_ANI_SEQUENCE_HEX";
                                    break;
                                case 1:
                                    fieldName = cExpndedChanAfterCopyEmergency;
                                    xSiteValue = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX";
                                    break;
                            }

                            // MDC1200 re-derives the system id from the network found by
                            // NetworkID, then finds the item-146 address for that id through the
                            // provider-wide fields. The hex sequence is then joined with the radio
                            // id hex.
                            addr = provider.get_Field("NetworkID").FindLong(netId);
                            sigSignallingId = provider.get_Field("NetworkSignallingID").get_ValueLong(addr);
                            xSiteAddr = provider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(sigSignallingId);

                            mdc1200Recs = provider.get_Field(xSiteValue).get_ValueString(xSiteAddr);
                            mdc1200DeviceId = provider.get_Field("DSDBM_MDC1200_RADIO_ID_HEX").get_ValueString(xSiteAddr);

                            seqValue = mdc1200Recs + mdc1200DeviceId;
                            
                            provider.Items[5].Fields[fieldName].set_ValueString(lngRec, seqValue);
                        }
                        break;
                }
            }
            return true;
        }
        
        /// <summary>
        /// Fills xComboItems with the distinct zone ids, as strings, of item-1123 channels on any
        /// emergency-enabled network. When the screen network's Em type is not dedicated, the list
        /// is reduced to the field default for UIID. When no network has emergency enabled, only
        /// element 0 is replaced with the default.
        /// </summary>
        public void GetAvailableEmZone(Itier objTier, Iprovider Provider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Record 1 of item 1107 holds the network record on screen; the Em channel type is
            // read from item 53 at that record.
            int currentEmergencyChannelNr = Provider.Items[1107].Fields["CurrentNetworkNr"].get_ValueLong(1);
            int[] arrNetworks = null;
            int[] arrRecordNrs = null;

            if (Provider.get_Field("53.ChannelType").get_ValueLong(currentEmergencyChannelNr) != cEM_DEDICATED_CHANNEL)
            {
                xComboItems.Clear();
                xComboItems.Add(Provider.get_Field(UIID).DefaultValueString);
                return;
            }

            // Only element 0 is replaced here, so the caller must pass a list with at least one
            // entry.
            if (!Provider.Items[21].FindMatchesLong("EmergencyEnabled", 1, ref arrNetworks))
            {
                xComboItems[0] = Provider.get_Field(UIID).DefaultValueString;
                return;
            }
            
            // Network ids of all emergency-enabled networks, used to select every item-1123
            // channel on any of them.
            int[] networkArray = Provider.Items[21].GetValuesAtRecNums(arrNetworks, "NetworkIDTracker").Select(v => Convert.ToInt32(v)).ToArray();
            object [] varValues = null;

            if (Provider.Items[1123].GetMatchingValuesListLong("ChannelNetworkIdUI", networkArray, ref arrRecordNrs))
            {
                varValues = Provider.Items[1123].GetValuesAtRecNums(arrRecordNrs, "ZoneID");
            }
            
            // Zones are gathered in a VLong with Unique set before any value is added, then copied
            // into the combo list as strings.
            var zoneArray = new ComVectorLib1.VLong();
            zoneArray.Unique = true;

            if (varValues != null)
            {
                foreach (var value in varValues)
                {
                    try
                    {
                        zoneArray.Add(Convert.ToInt32(value));
                    }
                    catch
                    {
                    } // if var value has no value to convert no big deal, just go to the next one.
                }
            }
            
            // Now assign items
            xComboItems.Clear();
            // The list is cleared first, so an empty zone vector leaves the combo empty rather
            // than keeping old entries.
            foreach(int value in zoneArray)
                xComboItems.Add(Convert.ToString(value));

            CommonGlobals.SortStringsAsNumbers(xComboItems);
        }
                        
        // To be used just before submit and as the name suggests when you want to check the Em tab
        public bool ValidateEmergencyForm(Itier objTier)
        {
            // Reads the network on screen from record 1 of CurrentNetworkNr. With emergency
            // enabled, at least one of callout and cycling must be set. A dedicated Em channel is
            // then revalidated with messages through IsDedicatedChannelValid, and its result is
            // returned. Emergency disabled, or a non-dedicated channel type, returns true.
            Types.Iprovider objProvider = objTier.CurrentProvider;

            int lngRecordCount = objProvider.get_Field("CurrentNetworkNr").get_ValueLong(1);

            bool blnEmEnabled = (objProvider.get_Field("EmergencyEnabled").get_ValueLong(lngRecordCount) == (int)dsdbm_enable_t.cpcv_true);
            pscvem_calloutCyclingOption_t enCalloutCycle = (pscvem_calloutCyclingOption_t)objProvider.get_Field("EmCyclingType").get_ValueLong(lngRecordCount);

            // Make sure that when emerg is enabled, user set either callout or cycling
            if (blnEmEnabled)
            {
                // Rejected only when both callout and cycling are disabled; either one being set
                // is enough.
                if (enCalloutCycle == pscvem_calloutCyclingOption_t.cpcvem_disable && objProvider.get_Field("EmCalloutType").get_ValueLong(lngRecordCount) == (int)pscvem_calloutCyclingOption_t.cpcvem_disable)
                {
                    string strMsg = TerminalSupportSoftwareResources.Properties.Resources.ACalloutAndorCyclingPhaseMustBeSpecifiedWhenTheEmergencyEnabledCheckBoxIsSelectedSelectContinuousOrF;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    return false;
                }


                IdbItem tempChanItem = objProvider.Items[53];
                if ((pscvem_emergencyChannelType_t)tempChanItem.Fields["ChannelType"].get_ValueLong(lngRecordCount) == pscvem_emergencyChannelType_t.cpcvem_dedicated)
                // If we select dedicated then validation must be re-run
                {
                    int zoneID = tempChanItem.Fields["DSDBM_53_ZONE_ID"].get_ValueLong(lngRecordCount);
                    int channelNum = tempChanItem.Fields["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(lngRecordCount);
                    return IsDedicatedChannelValid(objTier, zoneID, channelNum, true);
                }

            }
            return true;
        }

        /// <summary>
        /// Applies an edit to EmergencyEnabled or EmCyclingType for record lngRecordNr. Disabling
        /// emergency resets cycling ANI and the maximum cycling time, and turning emergency or
        /// cycling off clears the cancel-on-PTT flag. CyclingAniEnabled is then run for its side
        /// effect of clearing CyclingANI when a dedicated channel has no ANI. With emergency
        /// enabled, the Tx power check decides the result; otherwise the result is true.
        /// </summary>
        public bool ValidateEmergencyEnabled(Itier objTier, string strUIID, int value, int lngRecordNr)
        {
            dsdbm_enable_t blnEmergencyEnabled;
            // value replaces the stored EmergencyEnabled only when the edited field is
            // EmergencyEnabled, so the check sees the pending edit before it is stored.
            if (strUIID == "EmergencyEnabled")
                blnEmergencyEnabled = (dsdbm_enable_t)value;
            else
                blnEmergencyEnabled = (dsdbm_enable_t)objTier.CurrentProvider.get_Field("EmergencyEnabled").get_ValueLong(lngRecordNr);

            pscvem_calloutCyclingOption_t strCyclingType;

            IdbItem tmpChanItem = objTier.CurrentProvider.Items[53];
            IdbItem tmpNetItem = objTier.CurrentProvider.Items[21];

            // Likewise, value stands in for the stored CyclingType only when the edited field is
            // EmCyclingType.
            if (strUIID == "EmCyclingType")
                strCyclingType = (pscvem_calloutCyclingOption_t)value;
            else
                strCyclingType = (pscvem_calloutCyclingOption_t)tmpChanItem.Fields["CyclingType"].get_ValueLong(lngRecordNr);

            // Disabling emergency clears CyclingANI and puts the network's maximum cycling time
            // back to the field default.
            if (blnEmergencyEnabled == dsdbm_enable_t.cpcv_false)
            {
                // If emergency is disabled - reset current cycling ANI entries
                tmpChanItem.Fields["CyclingANI"].set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.cpcv_false);
                var field = tmpNetItem.Fields["DSDBM_NETWORK_MAX_CYCLING_TIME"];
                field.set_ValueLong(lngRecordNr, field.DefaultValueLong);
            }

            // If either emergency is disabled or the cycling mode is disabled, reset the flag
            if (tmpChanItem.Fields.Exists("DSDBM_EMERG_CYCLING_CANCEL_ON_PTT")
                && (blnEmergencyEnabled == dsdbm_enable_t.cpcv_false || strCyclingType == pscvem_calloutCyclingOption_t.cpcvem_disable))
            {
                // The cancel-on-PTT flag is cleared only where the field exists in item 53, and
                // only when emergency or cycling is off.
                tmpChanItem.Fields["DSDBM_EMERG_CYCLING_CANCEL_ON_PTT"].set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.cpcv_false);
            }

            // Check whether cycling ANI is still allowed
            CyclingAniEnabled(objTier, lngRecordNr, strUIID, value);

            // Now check the tx power if enabled
            if (blnEmergencyEnabled == dsdbm_enable_t.cpcv_true)
            {
                // Tx power is checked only with emergency enabled, and its result becomes the
                // method's result.
                return ValidateEmTxPower(objTier, lngRecordNr);
            }
            return true;
        }

        /// <summary>
        /// Sweeps every dedicated Em record. A zone/channel pair that cannot be resolved stops the
        /// sweep with a message. Otherwise, when the channel's network uses signalling other than
        /// none or trunked and has callout on, the channel must carry an emergency sequence.
        /// Returns false if any record failed.
        /// </summary>
        public bool ValidateEmChannel(Itier objTier)
        {
            int[] recs = null;
            int chanItemNr = 1123;
            bool valid = true;

            var provider = objTier.CurrentProvider;
            var emergencyItem = provider.Items[53];
            if (emergencyItem.FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, ref recs))
            {
                object[,] varValues = emergencyItem.GetValuesAtRecNums(recs,
                    new[] {"DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"});
                // recs and the value rows share index r, so recs[r] is the Em record of row r.
                // Item 21 is read with it because the two items share record numbers.
                for (int r = 0; r <= varValues.GetUpperBound(0); r++)
                {
                    int networkId = provider.Items[21].Fields["NetworkIdTracker"].get_ValueLong(recs[r]);
                    // FindCibRec returns -1 when the zone and channel do not resolve, which stops
                    // the sweep with a message asking to reset the channel.
                    int chanRec = TierSupport.gobjLocalTier.CibTable.FindCibRec(objTier, Convert.ToInt32(varValues[r, 0]), Convert.ToInt32(varValues[r, 1]));
                    string msg;
                    if (chanRec == -1)
                    {
                        msg = TerminalSupportSoftwareResources.Properties.Resources.CannotValidateTheDedicatedEmergencyChannelForNetwork_Tk0__Tk1_PleaseResetTheEmergencyChannelForNetwo;
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, networkId.ToString(), "\r\n");
                        valid = false;
                        break;
                    }

                    // The -1 test runs before the increment, so only a found position is shifted
                    // to the record number passed on.
                    chanRec++;
                    int netRecord = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, chanRec, chanItemNr);

                    var SignallingType = TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(
                        objTier.CurrentProvider, netRecord);

                    switch (SignallingType)
                    {
                        case cpcvnw_networkType_t.cpcvnw_none:
                        case cpcvnw_networkType_t.cpcvnw_trunked:
                            // continue skips the callout check for none and trunked networks and
                            // moves to the next dedicated channel.
                            continue;
                    }

                    // CalloutType is read at the channel's network record, not at the Em record
                    // being swept.
                    int calloutType = emergencyItem.Fields["CalloutType"].get_ValueLong(netRecord);

                    if (calloutType != 0)
                    {
                        string fieldTest = Convert.ToString(provider.Items[chanItemNr].
                            Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(chanRec));
                        if (String.IsNullOrEmpty(fieldTest))
                        {
                            msg = TerminalSupportSoftwareResources.Properties.Resources.Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnANetworkUsingSignalling_TheChannelMustHave;
                            string chanLabel = objTier.CurrentProvider.Items[chanItemNr].Fields["ChannelLabel"].
                                get_ValueString(chanRec);
                            int chanNumber = objTier.CurrentProvider.Items[chanItemNr].
                                Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(chanRec);

                            objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, chanNumber.ToString(), chanLabel, "\r\n");
                            // valid becomes false but the sweep continues, so each channel missing
                            // a sequence gets its own message.
                            valid = false;
                        }
                    }
                }
            }

            return valid;
        }

	    /// <summary>
	    /// Validates turning CyclingANI on for network record lngRec. The network's signalling
	    /// system must own an ANI preset: selcall in item 1077, DTMF in item 66 with type 101 to
	    /// 105, or MDC1200 with a non-empty ANI hex. None, trunked and unlisted types pass. Then
	    /// every dedicated Em channel lying on this network must itself carry an ANI sequence. The
	    /// first failure shows a message and returns false.
	    /// </summary>
	    public bool ValidateEmCyclingANI(Itier objTier, object vntValue, int lngRec)
	    {
	        string strMsgBoxString = string.Empty;
	        int[] recordset = null;
	        int[] dedicatedRecs = null;

            string[] arrKeys = new string[2];
            arrKeys[0] = "ZoneID";
            arrKeys[1] = "DSDBM_CHANNEL_CHANNEL_NUMBER";

	        // Turning CyclingANI off needs no check.
	        int lngCyclingANI = Convert.ToInt32(vntValue);

            //If CyclingANI is turned off, nothing to check
	        if (lngCyclingANI == (int)dsdbm_enable_t.cpcv_false)
	            return true;

	        var objProvider = objTier.CurrentProvider;
	        int lngSigType = objProvider.Items[21].Fields["SignallingType"].get_ValueLong(lngRec);
            int lngSigId = objProvider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(lngRec);

            //CyclingANI is turned on, ensure an ANI sequence is defined
            bool blnChkResult = true;

	        // None, trunked and unlisted types return true before the channel sweep.
	        switch (lngSigType)
	        {
	            case (int) cpcvnw_networkType_t.cpcvnw_none:
	            case (int) cpcvnw_networkType_t.cpcvnw_trunked:
	                return true;
	            case (int) cpcvnw_networkType_t.cpcvnw_selcall:
	                if (objProvider.Items[1077].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigId) <= 0)
	                {
	                    blnChkResult = false;
	                    strMsgBoxString =
	                        TerminalSupportSoftwareResources.Properties.Resources.
	                            TheCurrentNetworkIsUsingSelcallSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_D;
                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n");
	                }
                    break;
                case (int)cpcvnw_networkType_t.cpcvnw_dtmf:
                    // A DTMF ANI preset is one of type 101 to 105 whose system id matches. No
                    // preset at all and no matching preset give the same message.
                    if (objProvider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105,
                        ref recordset))
                    {
                        object[] recordsValues = null;
                        if (objProvider.Items[66].GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID",
                            lngSigId, false, recordset, ref recordsValues,
                            "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"))
                        {
                            blnChkResult = true;
                            // This break leaves the switch with the check passed and moves on to
                            // the channel sweep.
                            break;
                        }
                        strMsgBoxString =
                            TerminalSupportSoftwareResources.Properties.Resources.
                                TheCurrentNetworkIsUsingDtmfSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_Defi;
                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n");
                        blnChkResult = false;
                    }
                    else
                    {
                        strMsgBoxString =
                            TerminalSupportSoftwareResources.Properties.Resources.
                                TheCurrentNetworkIsUsingDtmfSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_Defi;
                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n");
                        blnChkResult = false;
                    } 
                    break;
                case (int)cpcvnw_networkType_t.cpcvnw_mdc1200:
                    blnChkResult = false;
                    if (objProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigId, ref recordset))
                    {
                        foreach (int rec in recordset)
                        {
                            if (!String.IsNullOrEmpty(objProvider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(rec)))
                            {
                                blnChkResult = true;
                                break;
                            }
                        }
                    }

                    if (!blnChkResult)
                    {
                        strMsgBoxString =
                            TerminalSupportSoftwareResources.Properties.Resources.
                                TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc;
                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n");   
                    }
                    break;
                default:
                    return true;
            }

	        if (!blnChkResult)
	            return blnChkResult;

	        //At this point, ANI sequence confirmed for current signalling. However, need
            // to make sure at least all channels assigned to this network which are
            // dedicated as an emergency channel, should first have an available ANI sequence:
	        if (objProvider.Items[53].FindMatchesLong("ChannelType", 1, ref dedicatedRecs))
	        {
	            // Dedicated Em channels are found with ChannelType 1, and only those whose
	            // item-1123 channel belongs to this network record are checked.
	            object[,] varChanNum = objProvider.Items[53].GetValuesAtRecNums(dedicatedRecs,
	                                                                           new[]
	                                                                               {
	                                                                                   "DSDBM_53_ZONE_ID",
	                                                                                   "DSDBM_53_CHANNEL_NUMBER"
	                                                                               });
	            for (int r = 0; r <= varChanNum.GetUpperBound(0); r++)
	            {
	                int chanRec = objProvider.Items[1123].FindMatchBinary(arrKeys, varChanNum[r, 0],
	                                                                   varChanNum[r, 1]);
	                int netRec = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, chanRec, 1123);
	                if (netRec == lngRec)
	                {
	                    // The first channel without an ANI sequence shows a message naming it and
	                    // its zone, and ends the sweep with false.
	                    if (!TierSupport.gobjLocalTier.ChannelUtils.CheckChannelHasANI(objTier, Convert.ToInt32(varChanNum[r, 0]), Convert.ToInt32(varChanNum[r, 1])))
	                    {
	                        strMsgBoxString =
	                            TerminalSupportSoftwareResources.Properties.Resources.
	                                Channel_InZone_IsAssignedToThisNetworkAndIsInUseAsADedicatedEmergencyChannelButDoesNotHaveAn;
	                        string lstrLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, Convert.ToInt32(varChanNum[r, 0]), Convert.ToInt32(varChanNum[r, 1]));
	                        int lngZone = Convert.ToInt32(varChanNum[r, 0]);

	                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, varChanNum[r, 1].ToString(), lstrLabel, lngZone.ToString(),
	                                                  TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZone));
                            blnChkResult = false;
							break;
						}
	                }
	            }
	        }
            return blnChkResult;
	    }
		
        /// <summary>
        /// Runs while the Em channel type or the dedicated zone/channel is edited, and only when
        /// CyclingANI is on and the network uses selcall, DTMF or MDC1200. On a switch to current,
        /// a selcall system without an ANI preset asks whether to turn CyclingANI off. DTMF without
        /// a preset returns false silently, and MDC1200 without one warns and returns false.
        /// Picking a zone or channel that has no ANI asks the same turn-off question.
        /// </summary>
        public bool CheckANISetting(Itier objTier, string strUIID, int lngZone, int lngChannelNumber, int lngEmChannelType, int lngRec)
        { 
			string strMsgBoxString = string.Empty;
            var objProvider = objTier.CurrentProvider;
            int[] recordsArray = null;
            int[] recordset=null;

            bool blnCyclingANI;
            bool blnOkToContinue = true;

            // Put up a message telling the user auto ANI will change if (cycling type)/(ani type) will interfere
            blnCyclingANI = (objProvider.Items[53].Fields["CyclingANI"].get_ValueLong(lngRec) != (int)dsdbm_enable_t.cpcv_false);
            // lngRec is both the network record in item 21 and the Em record in item 53.
            int lngSigType = objProvider.Items[21].Fields["SignallingType"].get_ValueLong(lngRec);

            // Only selcall, DTMF and mdc1200 networks are checked here.
            if (lngSigType != (int)cpcvnw_networkType_t.cpcvnw_selcall && lngSigType != (int)cpcvnw_networkType_t.cpcvnw_dtmf && lngSigType != (int)cpcvnw_networkType_t.cpcvnw_mdc1200)
                return blnOkToContinue;

            int lngNetID = objProvider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(lngRec);

            if (blnCyclingANI)
            {
                switch (strUIID)
                {
                    case ("EmChannelType"):
                        if (lngEmChannelType == (int)pscvem_emergencyChannelType_t.cpcvem_current)
                        {
                            switch (lngSigType)
                            {
                                case (int)cpcvnw_networkType_t.cpcvnw_selcall: // selcall

                                    // Yes clears CyclingANI so the switch to current can go ahead;
                                    // No refuses the change and leaves CyclingANI on.
                                    if (objProvider.Items[1077].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetID) <= 0)
                                    {
                                        strMsgBoxString =
                                            TerminalSupportSoftwareResources.Properties.Resources.
                                                TheCurrentNetworkDoesNotHaveAnyAniSequencesDefined_Tk0_SettingEmergencyChannelTypeToCurrentWillAlsoR;
                                        if (objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.YesNo | MsgBoxStyle.Information, "\r\n") == MsgBoxResult.Yes)
                                        {
                                            objProvider.Items[53].Fields["CyclingANI"].set_ValueLong(lngRec, 0);
                                            blnOkToContinue = true;
                                        }
                                        else
                                            blnOkToContinue = false;
                                    }
                                    else
                                        blnOkToContinue = true;
                                    break;

                                case (int)cpcvnw_networkType_t.cpcvnw_dtmf: // dtmf
                                
                                    // DTMF starts at false and passes only when a type 101 to 105
                                    // preset of this system exists; it shows no message.
                                    blnOkToContinue = false;
                                    if (objProvider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, ref recordset))
                                    {
                                        object[] recordsValues = null;
                                        if (objProvider.Items[66].GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngNetID, false, recordset, ref recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"))
                                        {
                                            blnOkToContinue = true;
                                        }
                                    }
                                    break;
                                case (int)cpcvnw_networkType_t.cpcvnw_mdc1200:

                                    blnOkToContinue = false;
                                    if (objProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetID, ref recordsArray))
                                    {
                                        foreach (int rec in recordsArray)
                                        {
                                            if (!String.IsNullOrEmpty(objProvider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(rec)))
                                            {
                                                blnOkToContinue = true;
                                                break;
                                            }
                                        }
                                    }

                                    if (!blnOkToContinue)
                                    {
                                        
                                        strMsgBoxString =
                                            TerminalSupportSoftwareResources.Properties.Resources.
                                                TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc;
                                        objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation, "\r\n");
                                    }
                                    break;
                            } //end signalling sub switch
                        }
                        break;

                    case ("DSDBM_53_CHANNEL_NUMBER"):
                    case ("DSDBM_53_ZONE_ID"):
                        // On a zone or channel change, the chosen channel itself must have an ANI
                        // sequence.
                        if (!TierSupport.gobjLocalTier.ChannelUtils.CheckChannelHasANI(objTier, lngZone, lngChannelNumber))
                        {
                            strMsgBoxString =
                                TerminalSupportSoftwareResources.Properties.Resources.
                                    Channel_DoesNotHaveAnAniSequenceDefined_ChoosingThisChannelAsTheDedicatedEmergencyChannel;
                            string lstrLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, lngZone, lngChannelNumber);
                            if (objTier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.YesNo | MsgBoxStyle.Information, lngChannelNumber.ToString(), lstrLabel,"\r\n") == MsgBoxResult.Yes)
                            {
                                objProvider.Items[53].Fields["CyclingANI"].set_ValueLong(lngRec, 0);
                                // After Yes, CyclingANI is cleared and the break leaves
                                // blnOkToContinue true.
                                break;
                            }
                            blnOkToContinue = false;
                        }
                        break;
                }
            } // Cycling ANI = True
            return blnOkToContinue;
        }


        /// <summary>
        /// Derives the combined PTT-press UI value from the network's LeadingANI and
        /// PTTPressRepeaterAccessTone fields at lngRec. Leading ANI set gives 1; otherwise a tone
        /// value of 0 gives 0 and 1 gives 2. Any other tone value leaves the derived field
        /// unchanged.
        /// </summary>
        public void GetSignallingOnPttPress(Itier objTier, string strDerivedFieldID, int lngRec)
        {
            var provider = objTier.CurrentProvider;

            int lngLeadingANI = provider.get_Field("21.LeadingANI").get_ValueLong(lngRec);
            if (lngLeadingANI == 1)
            {
                provider.get_Field(strDerivedFieldID).set_ValueLong(lngRec, 1); // leading ANI
            }
            else
            {
                int lngPTTPressToneChoice = provider.get_Field("21.PTTPressRepeaterAccessTone").get_ValueLong(lngRec);
                switch (lngPTTPressToneChoice)
                {
                    case 0:
                        provider.get_Field(strDerivedFieldID).set_ValueLong(lngRec, 0); // none
                        break;
                    case 1:
                        provider.get_Field(strDerivedFieldID).set_ValueLong(lngRec, 2); // repeater access
                        break;
                }
            }
        }

        /// <summary>
        /// Splits the combined UI value back into the two network fields, so a round trip keeps it.
        /// For example, 2 writes LeadingANI 0 and tone 1, which GetSignallingOnPttPress reads back
        /// as 2. Values outside 0 to 2 write nothing.
        /// </summary>
        public void SetSignallingOnPttPress(Itier objTier, string strDerivedFieldID, int lngRec)
        {
            var provider = objTier.CurrentProvider;

            int lngChoice = provider.get_Field(strDerivedFieldID).get_ValueLong(lngRec);
            switch (lngChoice)
            {
                case 0: // none
                    provider.get_Field("21.LeadingANI").set_ValueLong(lngRec, 0);
                    provider.get_Field("21.PTTPressRepeaterAccessTone").set_ValueLong(lngRec, 0);
                    break;
                case 1: // leading ANI
                    provider.get_Field("21.LeadingANI").set_ValueLong(lngRec, 1);
                    provider.get_Field("21.PTTPressRepeaterAccessTone").set_ValueLong(lngRec, 0);
                    break;
                case 2: // repeater access
                    provider.get_Field("21.LeadingANI").set_ValueLong(lngRec, 0);
                    provider.get_Field("21.PTTPressRepeaterAccessTone").set_ValueLong(lngRec, 1);
                    break;
            }
        }

        /// <summary>
        /// Decides whether a sequence field of item-5 channel lngChanRec is enabled; it is true
        /// only when the channel's signalling system has a preset for that field. Selcall maps
        /// strUIID to a preset item and counts records of the system id. DTMF counts through the
        /// DTMF helper, except on an APCO Phase 2 tier. MDC1200 and other types give false.
        /// </summary>
        public bool GetChannelPointerEnabled(Itier objTier, string strUIID, int lngChanRec)
        {
            // Get the signalling system's sequence
            var signallingType =
                (cpcvnw_networkType_t)TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngChanRec, 5);
            int netId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChanRec, 5);
            int type = 0;
            string sigsysIdField;

            switch (signallingType)
            {
                case (cpcvnw_networkType_t.cpcvnw_selcall):

                    // GetChannelSeqItemId maps the edited field to a selcall preset item; -1 means
                    // no mapping and ends in false.
                    type = TierSupport.gobjLocalTier.SelcallUtils.GetChannelSeqItemId(strUIID);
                    sigsysIdField = "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID";

                    if (type != -1)
                        return objTier.CurrentProvider.Items[type].CountMatchesLong(sigsysIdField, netId) > 0;

                    break;
                case (cpcvnw_networkType_t.cpcvnw_dtmf):

                    // On an APCO Phase 2 tier, DTMF sequence fields are disabled regardless of
                    // presets.
                    if (CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName))
                        return false;

                    return TierSupport.gobjLocalTier.DTMF.CountSequencesBySigSys(objTier, strUIID, netId) != 0;

                case (cpcvnw_networkType_t.cpcvnw_mdc1200):
                    break;

                default:
                    break;
            }

            return false;
        }

        /// <summary>
        /// Fills xComboItems with the sequence choices for field strUIID of item-5 channel lngRec.
        /// The work is handed to the selcall, DTMF or MDC1200 helper chosen by the channel's
        /// signalling type.
        /// </summary>
        public void GetSequencesComboItems(Itier objTier, Iprovider objProvider, string strUIID, int lngRec, List<string> xComboItems)
        {
            // Get the signalling system's sequence
            var signallingType =
                (cpcvnw_networkType_t)TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngRec, 5);
            switch (signallingType)
            {
                case cpcvnw_networkType_t.cpcvnw_selcall:
                    TierSupport.gobjLocalTier.SelcallNetworkPresets.GetSequencesComboItems(objTier, objProvider, strUIID, lngRec, xComboItems);
                    break;

                case cpcvnw_networkType_t.cpcvnw_dtmf:
                    TierSupport.gobjLocalTier.DTMF.GetSequencesComboItems(objTier, strUIID, lngRec, xComboItems);
                    break;

                case cpcvnw_networkType_t.cpcvnw_mdc1200:
                    // Fields related to network pointer fields
                    if (strUIID != "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE")
                    {
                        // For the auto-ack field on MDC1200 nothing is called, so the list stays
                        // as the caller passed it.
                        TierSupport.gobjLocalTier.MDC1200.GetSequencesComboItems(objTier, strUIID, lngRec, xComboItems);
                    }
                    break;

                default:
                    // Fields
                    xComboItems.Clear();
                    // Other signalling types get a single empty entry.
                    xComboItems.Add(string.Empty);
                    break;
            }
        }

        /// <summary>
        /// SIBTRawEnabled packs the enable flag and the tone position into one value: 0 means off,
        /// and any other value means on, with that value as the position. Raw 3 gives SIBTEnabled 1
        /// and SIBTTonePosition 3. Raw 0 gives SIBTEnabled 0 and leaves the position field as it
        /// was.
        /// </summary>
        public void SIBTEnabledToUI(Itier objTier, int lngRec)
        {
            int lngRetVal = 0;
            int lngSIBTTonePosition = 0;

            IdbItem tmpItem = objTier.CurrentProvider.Items[75];
            int sibtRaw = tmpItem.Fields["SIBTRawEnabled"].get_ValueLong(lngRec);

            if (sibtRaw == 0)
            {
                lngRetVal = 0;
            }
            else
            {
                lngRetVal = 1;
                lngSIBTTonePosition = sibtRaw;
                tmpItem.Fields["SIBTTonePosition"].set_ValueLong(lngRec, lngSIBTTonePosition);
            }
            tmpItem.Fields["SIBTEnabled"].set_ValueLong(lngRec, lngRetVal);
        }

        /// <summary>
        /// Packs the UI fields back: disabled stores 0, and enabled stores the tone position, so
        /// enabled with position 3 stores 3.
        /// </summary>
        public void SIBTEnabledFromUI(Itier objTier, int lngRec)
        {
            IdbItem tmpItem = objTier.CurrentProvider.Items[75];
            int sibtEnabled = tmpItem.Fields["SIBTEnabled"].get_ValueLong(lngRec);

            if (sibtEnabled == 0)
            {
                tmpItem.Fields["SIBTRawEnabled"].set_ValueLong(lngRec, 0);
            }
            else
            {
                int lngSIBT = tmpItem.Fields["SIBTTonePosition"].get_ValueLong(lngRec);
                tmpItem.Fields["SIBTRawEnabled"].set_ValueLong(lngRec, lngSIBT);
            }
        }

        /// <summary>
        /// Sets SIBTNetworkID in item 75 from the item-21 NetworkIDTracker at the same record
        /// number. The stored frequency is shown divided by ten with integer division, so 12875
        /// shows as 1287 and the last digit is dropped.
        /// </summary>
        public void SIBTFrequencyToUI(Itier objTier, int lngRec)
        {
            var provider = objTier.CurrentProvider;

            int lngRetVal = provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngRec);
            
            IdbItem tmpItem = provider.Items[75];
            int lngFrequency = tmpItem.Fields["DSDBM_SIBT_FREQUENCY"].get_ValueLong(lngRec);
            
            tmpItem.Fields["SIBTFrequency"].set_ValueLong(lngRec, (lngFrequency/10));
            tmpItem.Fields["SIBTNetworkID"].set_ValueLong(lngRec, lngRetVal);
        }

        /// <summary>
        /// Multiplies the UI frequency by ten for storage and derives the band and mixing
        /// frequency. For 1200: stored 12000, bounds 11925 and 12075, bandwidth 0, and mixing 17130
        /// because 1200 is below 1500. A UI value of 1600 stores 16000 with mixing 12870.
        /// </summary>
        public void SIBTFrequencyFromUI(Itier objTier, int lngRec)
        {
            IdbItem tmpItem = objTier.CurrentProvider.Items[75];

            int lngFrequency = tmpItem.Fields["SIBTFrequency"].get_ValueLong(lngRec);

            tmpItem.Fields["DSDBM_SIBT_FREQUENCY"].set_ValueLong(lngRec, (lngFrequency * 10));
            tmpItem.Fields["SIBTLowerBound"].set_ValueLong(lngRec, ((lngFrequency * 10) - cSIBT_LOWER_BOUND));
            tmpItem.Fields["SIBTUpperBound"].set_ValueLong(lngRec, ((lngFrequency * 10) + cSIBT_UPPER_BOUND));
            tmpItem.Fields["SIBTToneBandwidth"].set_ValueLong(lngRec, 0);

            // The threshold is applied to the UI value, not to the stored value multiplied by ten.
            short lngPSOMixingFreq = (lngFrequency < cSIBT_TONE_FREQ_THRESHOLD) ? cSIBT_TONE_FREQ_1713 : cSIBT_TONE_FREQ_1287;

            tmpItem.Fields["SIBTMixingFrequency"].set_ValueLong(lngRec, (int)lngPSOMixingFreq);

        }

	    /// <summary>
	    /// Validates a change of NetworkSignallingID (vntValue is the new system id) or of
	    /// SignallingType (vntValue is the new type) for network lngRec. When this network's
	    /// dedicated Em channel lies on another network, the change passes. Checks apply to moves
	    /// from selcall, DTMF, MDC1200 or conventional to selcall, DTMF or MDC1200. With callout
	    /// on, the target system must own an emergency preset. With CyclingANI on, it must own an
	    /// ANI preset.
	    /// </summary>
	    public bool ValidateChangeSigSys(Itier objTier, string strUIID, object vntValue, int lngRec)
	    {
	        var objProvider = objTier.CurrentProvider;
	        cpcvnw_networkType_t lngSigTypeNow = cpcvnw_networkType_t.cpcvnw_none;
	        cpcvnw_networkType_t lngSigTypeChangeTo = cpcvnw_networkType_t.cpcvnw_none;
	        int lngSigSelection = 0;
	        string strMsg = string.Empty;
	        bool blnAreSpec = false;
	        int[] dtmfRecords = null;
	        int[] presetRecords = null;

	        bool blnICanDoIt = true;

            //If this network is not the one the dedicated emergency channel is on, there is nothing to check
	        if (objProvider.Items[53].Fields["ChannelType"].get_ValueLong(lngRec) == (int)pscvem_emergencyChannelType_t.cpcvem_dedicated)
	        {
	            // The Em channel is looked up by its ChannelIDTracker in item 5 first, and in item
	            // 1123 when not found there.
	            int channelIdTracker = objProvider.Items[53].Fields["ChannelIDTracker"].get_ValueLong(lngRec);

	            int cItemNr = 5;
	            int p = objProvider.Items[cItemNr].FindRecNumOfId("ChannelIDTracker", channelIdTracker);
	            if (p == -1)
	            {
                    cItemNr = 1123;
                    p = objProvider.Items[cItemNr].FindRecNumOfId("ChannelIDTracker", channelIdTracker);
	            }
	            if (p != -1)
	            {
	                // The -1 test comes first, so only a found position is shifted before it is
	                // used as a record number.
	                p = p + 1;
	                // A dedicated channel on another network does not depend on this network's
	                // signalling, so the change is allowed without checks.
	                if (TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, p, cItemNr) != lngRec)
	                    return blnICanDoIt;
	            }
	        }

	        // Changing the system id keeps the type. Changing the type uses system id 1 for the
	        // preset lookups below.
	        if (Strings.StrComp(strUIID, "NetworkSignallingID", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
	        {
	            lngSigSelection = Convert.ToInt32(vntValue);
	            lngSigTypeNow =
	                (cpcvnw_networkType_t)
	                objProvider.Items[21].Fields["SignallingType"].get_ValueLong(lngRec);
	            lngSigTypeChangeTo = lngSigTypeNow;
	        }
	        else
	        {
	            lngSigSelection = 1;
	            lngSigTypeNow =
	                (cpcvnw_networkType_t)
	                objProvider.Items[21].Fields["SignallingType"].get_ValueLong(lngRec);
	            lngSigTypeChangeTo = (cpcvnw_networkType_t)vntValue;
	        }

	        // This is our case
	        if ((lngSigTypeNow == cpcvnw_networkType_t.cpcvnw_selcall ||
	             lngSigTypeNow == cpcvnw_networkType_t.cpcvnw_dtmf ||
                 lngSigTypeNow == cpcvnw_networkType_t.cpcvnw_mdc1200 ||
	             lngSigTypeNow == cpcvnw_networkType_t.cpcvnw_conventional) &&
	            (lngSigTypeChangeTo == cpcvnw_networkType_t.cpcvnw_selcall ||
                 lngSigTypeChangeTo == cpcvnw_networkType_t.cpcvnw_dtmf ||
                 lngSigTypeChangeTo == cpcvnw_networkType_t.cpcvnw_mdc1200))
	        {
	            //Em checks
	            if (objProvider.Items[53].Fields["CalloutType"].get_ValueLong(lngRec) !=
	                (int) pscvem_calloutCyclingOption_t.cpcvem_disable)
	            {
	                // With callout on, the target system must own an emergency preset: selcall in
	                // item 1081, DTMF through the helper, or MDC1200 with a non-empty emergency
	                // hex. Otherwise the change is refused at once with a message.
	                strMsg =
	                    TerminalSupportSoftwareResources.Properties.Resources.
	                        EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen;

	                switch (lngSigTypeChangeTo)
	                {
	                    case (cpcvnw_networkType_t.cpcvnw_selcall):
                            if (objProvider.Items[1081].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSelection) == 0)
	                        {
	                            blnICanDoIt = false;
	                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
	                            return blnICanDoIt;
                            }
                            break;
	                        
                        case (cpcvnw_networkType_t.cpcvnw_dtmf):
                            if (TierSupport.gobjLocalTier.DTMF.CountSequencesBySigSys(objTier, "DSDBM_CHANNEL_EMERGENCY_SEQUENCE",lngSigSelection) == 0)
                            {
                                blnICanDoIt = false;
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                                return blnICanDoIt;
                            }
                            break;
                        case (cpcvnw_networkType_t.cpcvnw_mdc1200):
                            blnICanDoIt = false;
                            if (objProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigSelection, ref presetRecords))
                            {
                                foreach (int rec in presetRecords)
                                {
                                    if (!String.IsNullOrEmpty(objProvider.Items[146].Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].get_ValueString(rec)))
                                    {
                                        blnICanDoIt = true;
                                        break;
                                    }
                                }
                            }
                            if (!blnICanDoIt)
                            {
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                                return blnICanDoIt;
                            }

                            break;
	                }
	            }

                //Em ANI Cycling checks:
	            if (objProvider.Items[53].Fields["CyclingANI"].get_ValueLong(lngRec) == (int) dsdbm_enable_t.cpcv_true)
	            {
	                // With CyclingANI on, the target system must own an ANI preset. A failure
	                // shows a message naming the type text and system id, and false is returned
	                // after the switch.
	                strMsg =
	                    TerminalSupportSoftwareResources.Properties.Resources.
	                        Tk0_SignallingSystem_Tk1_DoesNotHaveAnAniSequenceDefinedThisNetworkCurrentlyHasEmergencyAniCyclingEn;
	                // GetEnumString turns the target type into its text for the message.
	                string strSignallingType = objProvider.Items[21].Fields["SignallingType"].GetEnumString((int) lngSigTypeChangeTo);

	                switch (lngSigTypeChangeTo)
	                {
	                    case (cpcvnw_networkType_t.cpcvnw_selcall):
	                        if (objProvider.Items[1077].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSelection) <= 0)
	                        {
	                            blnICanDoIt = false;
	                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strSignallingType, Convert.ToString(lngSigSelection));
	                        }
                            break;
	                    case (cpcvnw_networkType_t.cpcvnw_dtmf):
                            if (objProvider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, ref dtmfRecords))
	                        {
	                            object[] recordsValues = null;
	                            if (objProvider.Items[66].GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngSigSelection, false, dtmfRecords, ref recordsValues, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"))
	                                blnAreSpec = true;
	                            else
	                                blnAreSpec = false;
	                        }
	                        else
	                            blnAreSpec = false;

	                        if (!blnAreSpec)
	                        {
	                            blnICanDoIt = false;
	                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strSignallingType, Convert.ToString(lngSigSelection));
	                        }
                            break;
                        case (cpcvnw_networkType_t.cpcvnw_mdc1200):
                            blnICanDoIt = false;
                            if (objProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigSelection, ref presetRecords))
                            {
                                foreach (int rec in presetRecords)
                                {
                                    if (!String.IsNullOrEmpty(objProvider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(rec)))
                                    {
                                        blnICanDoIt = true;
                                        break;
                                    }
                                }
                            }
                            if (!blnICanDoIt)
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strSignallingType, Convert.ToString(lngSigSelection));

                            break;

	                }
	            }
	        }

	        return blnICanDoIt;
	    }

	    /// <summary>
	    /// Checks emergency sequences against callout when EmChannelType is set to current or a
	    /// dedicated zone/channel is picked. For a dedicated pick on a non-conventional network
	    /// with callout on, the channel must carry its own emergency sequence. For current with
	    /// callout on, the network's signalling system must own an emergency preset: selcall in
	    /// item 1081, DTMF of type 106 to 110, or MDC1200 with a non-empty emergency hex. Other UI
	    /// fields pass.
	    /// </summary>
	    public bool CheckEmCalloutSetting(Itier tier, string strUIID, int zone, int channelNumber, int emChannelType, int record)
	    {
	        var provider = tier.CurrentProvider;
	        string strMsgBoxString = string.Empty;
	        int[] presetRecordsArray = null;

	        int lngSigID;

	        switch (strUIID)
	        {
	            case ("EmChannelType"):
	                // For the channel-type field only a change to current is checked; the checks
	                // after the switch then apply to the network at record.
	                if (emChannelType != (int) pscvem_emergencyChannelType_t.cpcvem_current)
                        return true;
                    break;

	            case ("DSDBM_53_CHANNEL_NUMBER"):
	            case ("DSDBM_53_ZONE_ID"):
	                // The dedicated channel's network record gives both the signalling type and
	                // the CalloutType read from item 53.
	                int channelsRecord = provider.Items[1123].FindMatchBinary(new[] {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, zone, channelNumber);
	                int netRecord = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(tier, channelsRecord, 1123);
	                var sigType = TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(tier.CurrentProvider, netRecord);
	                if (sigType == cpcvnw_networkType_t.cpcvnw_conventional)
                        return true;

                    // The dedicated channel must have an emergency sequence when its network has callout enabled
                    if (provider.Items[53].Fields["CalloutType"].get_ValueLong(netRecord) != (int)pscvem_calloutCyclingOption_t.cpcvem_disable &&
                        String.IsNullOrEmpty(provider.Items[1123].
                            Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(channelsRecord)))
                    {
                        strMsgBoxString =
                        TerminalSupportSoftwareResources.Properties.Resources.
                            EmergencyCalloutIsCurrentlyEnabledOnTheNetworkThatTheDedicatedChannelIsOnButTheChannelDoesNotHaveAnE;
                        tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    return true;

	            default:
	                return true;
	        }

	        // Callout disabled on this network passes.
	        if (provider.Items[53].Fields["CalloutType"].get_ValueLong(record) ==
	            (int) pscvem_calloutCyclingOption_t.cpcvem_disable)
                return true;

	        lngSigID = provider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(record);
	        
            switch (TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(tier.CurrentProvider, record))
	        {
	            case cpcvnw_networkType_t.cpcvnw_selcall:
	                // Check for selcall seq	                
	                if (provider.Items[1081].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigID) != 0)
	                    return true;
	                strMsgBoxString =
	                    TerminalSupportSoftwareResources.Properties.Resources.
	                        EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg;
	                tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation);
	                return false;
	            // DTMF emergency presets are types 106 to 110. No such preset at all, or none for
	            // this system id, fails with the same message.
	            case cpcvnw_networkType_t.cpcvnw_dtmf:
	                
                    // Check for dtmf seq
	                if (!provider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 106, 110, ref presetRecordsArray))
	                {
	                    strMsgBoxString =
	                        TerminalSupportSoftwareResources.Properties.Resources.
	                            EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg;
	                    tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation);
	                    return false;
	                }
	                object[] recordsValues = null;
	                if (provider.Items[66].GetValuesAtRecNumsByFilterLong(
	                                    "DTMFNetworkPresetSeqSigSysID", lngSigID, false, presetRecordsArray, ref recordsValues,
	                                    "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"))
	                {
	                    return true;
	                }
	                strMsgBoxString =
	                    TerminalSupportSoftwareResources.Properties.Resources.
	                        EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg;
	                tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation);
                    return false;

                case cpcvnw_networkType_t.cpcvnw_mdc1200:
                    bool blnFound = false;
                    if (provider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigID, ref presetRecordsArray))
                    {
                        foreach (int rec in presetRecordsArray)
                        {
                            if (!String.IsNullOrEmpty(provider.Items[146].Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].get_ValueString(rec)))
                            {
                                blnFound = true;
                                break;
                            }
                        }
                    }

                    if (blnFound)
                        return true;

                    strMsgBoxString =
                        TerminalSupportSoftwareResources.Properties.Resources.
                            EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg;
                    tier.Messenger.MsgBox(strMsgBoxString, MsgBoxStyle.Exclamation);
                    return false;
	        }

	        // Signalling types without a case pass.
	        return true;
	    }

	    /* get records from system5 and expanded sys which have the said sequence */
	    private int[] FilterChannelRecs(Itier objTier, int[] lngRecs, int lngItemNr, int lngSigSysId, int lngSigType, int lngZoneId=-1)
	    {
	        // Keeps records whose channel signalling id and type equal the given ones and whose
	        // zone differs from lngZoneId. The kept records are returned as a compact array, or as
	        // {-1} when none qualify.
	        int[] arrChanRecs = null;
	        // lngCount is the last filled index, so -1 means nothing has been kept yet.
	        int lngCount = -1;

	        // Sized to the input, so the kept records cannot overflow it.
	        int[] tempArrChanRec = new int[lngRecs.Length];

	        foreach (int lngrec in lngRecs)
	        {
	            int signallingType = 0;
	            int networkSigId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngrec, lngItemNr, ref signallingType);
	            int zoneId = objTier.CurrentProvider.Items[lngItemNr].Fields["ZoneID"].get_ValueLong(lngrec);

	            // With the default lngZoneId of -1, only a record whose zone id is -1 is dropped
	            // by the zone test.
	            if (networkSigId == lngSigSysId && signallingType == lngSigType && zoneId != lngZoneId)
	            {
	                lngCount = lngCount + 1;
	                tempArrChanRec[lngCount] = lngrec;
	            }
	        }

	        if (lngCount != -1)
	        {
	            // Example: input {4, 9, 12} with 4 and 12 matching leaves lngCount at 1 and
	            // returns {4, 12}.
	            arrChanRecs = new int[lngCount + 1];
	            for (int i = 0; i <= lngCount; i++)
	            {
	                arrChanRecs[i] = tempArrChanRec[i];
	            }
	        }
	        else
	        {
	            // {-1} marks no match, and callers test element 0 rather than the length.
	            arrChanRecs = new int[1];
	            arrChanRecs[0] = -1;
	        }


	        return arrChanRecs;
	    }

        /// <summary>
        /// Refuses deletion while any item-1123 channel outside the current zone (CurrentZoneNr,
        /// record 1) references the network's id; channels inside the current zone do not block.
        /// When that passes and item 1143 exists with records, the user must confirm, and No
        /// returns false.
        /// </summary>
        public bool CanDeleteNetwork(Itier objTier, int lngRec)
        {
            // Make sure that this network isn't currently being used by any channels
            var blnDelete = true;
            var provider = objTier.CurrentProvider;
            var zone = provider.get_Field("CurrentZoneNr").get_ValueLong(1);
            int netId = provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngRec);

            const int chanItem = 1123;

            // Records are numbered from 1 to RecordCount. A channel on this network in the current
            // zone is passed over; any other zone stops the scan.
            for (int r = 1; r <= provider.Items[chanItem].RecordCount; r++)
            {
                if (provider.Items[chanItem].Fields["ChannelNetworkIdUI"].get_ValueLong(r) == netId)
                {
                    if (provider.Items[chanItem].Fields["ZoneID"].get_ValueLong(r) != zone)
                    {
                        var msg = TerminalSupportSoftwareResources.Properties.Resources.ThisNetworkIsBeingUsedByOneOrMoreChannelsAndCanNotBeDeleted;
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                        blnDelete = false;
                        break;
                    }
                }
            }

            // Next make sure that we're not trying to remove information being used by the ANI decode
            if (blnDelete)
            {
                // Item 1143 may be absent from the provider, so its presence is tested before its
                // record count.
                if (provider.Items.Exists(1143))
                {
                    if (provider.Items[1143].RecordCount != 0)
                    {
                        var msg = TerminalSupportSoftwareResources.Properties.Resources.DeletingThisNetworkWillAlsoDeleteTheAniDecodeSequencesDefinedForThisNetworkDoYouWishToContinue;

                        blnDelete = (objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                                     MsgBoxResult.Yes);
                    }
                }
            }

            return blnDelete;
        }

        
	    /// <summary>
	    /// Stores the maximum cycling time for custom cycling, and 0 for any other cycling type.
	    /// Example: rx time 2, tx time 3 and 4 cycles give (2 + 3) * 4 = 20.
	    /// </summary>
	    public void SetEmergencyMaximumCyclingTime(Itier objTier, int lngRecordNr)
        {
            // Calculate the maximum cycling time, multiply Number of cycles * (rx on time + tx on time)
            Iprovider objProvider = objTier.CurrentProvider;
            if (objProvider.get_Field("EmCyclingType").get_ValueLong(lngRecordNr) ==
                (int)pscvem_calloutCyclingOption_t.cpcvem_custom)
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr,
                    (objProvider.get_Field("EmCyclingRxTime").get_ValueLong(lngRecordNr) +
                     objProvider.get_Field("EmCyclingTxTime").get_ValueLong(lngRecordNr)) *
                    objProvider.get_Field("EmCyclingNumber").get_ValueLong(lngRecordNr));
            }
            else
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr, 0);
            }
        }

        /// <summary>
        /// Same formula as SetEmergencyMaximumCyclingTime, but decided by the incoming
        /// cyclingValue, so the stored time follows the new cycling type. The value is then passed
        /// to ValidateEmergencyEnabled, whose result is ignored; this method returns true.
        /// </summary>
        public bool ValidateEmCyclingType(Itier objTier, string strUIID, int cyclingValue, int lngRecordNr)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            if (cyclingValue == (int) pscvem_calloutCyclingOption_t.cpcvem_custom)
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr,
                    (objProvider.get_Field("EmCyclingRxTime").get_ValueLong(lngRecordNr) +
                     objProvider.get_Field("EmCyclingTxTime").get_ValueLong(lngRecordNr)) *
                    objProvider.get_Field("EmCyclingNumber").get_ValueLong(lngRecordNr));
            }
            else
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr, 0);
            }

            // Check the ANI selection - we might have to change it
            ValidateEmergencyEnabled(objTier, strUIID, cyclingValue, lngRecordNr);
            return true;
        }

        /// <summary>
        /// Same formula with the incoming rx time in place of the stored one. For example, new rx
        /// 5, tx 3 and 2 cycles store 16; non-custom cycling stores 0.
        /// </summary>
        public bool ValidateRxTime(Itier objTier, int lngValue, int lngRecordNr)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            if (objProvider.get_Field("EmCyclingType").get_ValueLong(lngRecordNr) ==
                (int)pscvem_calloutCyclingOption_t.cpcvem_custom)
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr,
                    (lngValue + objProvider.get_Field("EmCyclingTxTime").get_ValueLong(lngRecordNr)) *
                    objProvider.get_Field("EmCyclingNumber").get_ValueLong(lngRecordNr));
            }
            else
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr, 0);
            }
            return true;
        }

        /// <summary>
        /// Same formula with the incoming tx time substituted. For example, rx 2, new tx 6 and 3
        /// cycles store 24.
        /// </summary>
        public bool ValidateTxTime(Itier objTier, int lngValue, int lngRecordNr)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            if (objProvider.get_Field("EmCyclingType").get_ValueLong(lngRecordNr) ==
                (int)pscvem_calloutCyclingOption_t.cpcvem_custom)
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr,
                    (objProvider.get_Field("EmCyclingRxTime").get_ValueLong(lngRecordNr) + lngValue) *
                    objProvider.get_Field("EmCyclingNumber").get_ValueLong(lngRecordNr));
            }
            else
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr, 0);
            }

            return true;
        }

        /// <summary>
        /// Same formula with the incoming cycle count substituted. For example, rx 2, tx 3 and a
        /// new count of 10 store 50.
        /// </summary>
        public bool ValidateNrOfCycles(Itier objTier, int lngValue, int lngRecordNr)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            if (objProvider.get_Field("EmCyclingType").get_ValueLong(lngRecordNr) ==
                (int)pscvem_calloutCyclingOption_t.cpcvem_custom)
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr,
                    (objProvider.get_Field("EmCyclingRxTime").get_ValueLong(lngRecordNr) +
                     objProvider.get_Field("EmCyclingTxTime").get_ValueLong(lngRecordNr)) * lngValue);
            }
            else
            {
                objProvider.get_Field("DSDBM_NETWORK_MAX_CYCLING_TIME").set_ValueLong(lngRecordNr, 0);
            }
            return true;
        }

        /// <summary>
        /// Determines whether cycling ANI is allowed for the network.
        /// </summary>
        public bool CyclingAniEnabled(Itier objTier, int lngRec, string strOverrideUiid = "", int overrideVal = 0)
        {
            // strOverrideUiid chooses which input overrideVal replaces: EmergencyEnabled,
            // EmChannelType or the dedicated channel number. Any other name, including the default
            // empty one, uses only stored values. Disabled emergency returns false. For the
            // current channel type, the network's signalling system must own an ANI preset. For a
            // dedicated channel, its ANI sequence must be non-empty; when it is empty, CyclingANI
            // is cleared.
            int[] recordsArray = null;
            int lngEmergencyEnabled;
            int lngEmergencyChannelType;
            int lngEmergencyPointer;
            int lngChannelRec;
            bool blnCyclingANIAllowed = false;
            Types.Iprovider objProvider = objTier.CurrentProvider;


            if (Strings.StrComp(strOverrideUiid, "EmergencyEnabled", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                lngEmergencyEnabled = overrideVal;
            else
                lngEmergencyEnabled = objProvider.Items[21].Fields["EmergencyEnabled"].get_ValueLong(lngRec);

            if (Strings.StrComp(strOverrideUiid, "EmChannelType", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                lngEmergencyChannelType = overrideVal;
            else
                lngEmergencyChannelType = objProvider.Items[53].Fields["ChannelType"].get_ValueLong(lngRec);

            // A pending channel-number edit is resolved, within the stored Em zone, to the
            // channel's ChannelIdTracker, so the dedicated check below sees the new channel.
            if (Strings.StrComp(strOverrideUiid, "DSDBM_53_CHANNEL_NUMBER", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                lngEmergencyPointer = objProvider.Items[1123].Fields["ChannelIdTracker"].get_ValueLong(
                    objProvider.Items[1123].FindMatchBinary(new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
                        objProvider.Items[53].Fields["DSDBM_53_ZONE_ID"].get_ValueLong(lngRec), overrideVal));
            else
                lngEmergencyPointer = objProvider.Items[53].Fields["ChannelIdTracker"].get_ValueLong(lngRec);

            if (lngEmergencyEnabled == (int)dsdbm_enable_t.cpcv_true)
            {
                if (lngEmergencyChannelType == (int)pscvem_emergencyChannelType_t.cpcvem_current)
                {
                    int lngNetId = objProvider.Items[21].Fields["NetworkSignallingID"].get_ValueLong(lngRec);

                    int lngSigType =
                        objProvider.Items[21].Fields["SignallingType"].get_ValueLong(
                            lngRec); //Note the SignallingType is the network's selection NOT the system's type

                    // For the current channel type, cycling ANI is allowed when the network's
                    // signalling system owns an ANI preset. Types without a case leave it false.
                    switch (lngSigType)
                    {
                        case (int)cpcvnw_networkType_t.cpcvnw_selcall:
                            blnCyclingANIAllowed = (objProvider.Items[1077].CountMatchesLong(
                                "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetId) != 0);
                            break;
                        case (int)cpcvnw_networkType_t.cpcvnw_dtmf:
                            if (objProvider.Items[66].FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngNetId, ref recordsArray))
                            {
                                foreach (int val in recordsArray)
                                {
                                    int presetSequenceType =
                                        objProvider.Items[66].Fields["DTMFNetworkPresetSeqType"].
                                            get_ValueLong(val);

                                    // Types 101 to 105 are the DTMF ANI presets; a preset with a
                                    // matching system id but another type does not count.
                                    if (presetSequenceType >= 101 && presetSequenceType <= 105)
                                    {
                                        blnCyclingANIAllowed = true;
                                        break;
                                    }
                                }
                            }
                            break;

                        case (int)cpcvnw_networkType_t.cpcvnw_mdc1200:
                            blnCyclingANIAllowed = false;
                            if (objProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetId, ref recordsArray))
                            {
                                foreach (int rec in recordsArray)
                                {
                                    if (!String.IsNullOrEmpty(objProvider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(rec)))
                                    {
                                        blnCyclingANIAllowed = true;
                                        break;
                                    }
                                }
                            }
                            break;
                    }
                }
                else // dedicated
                {
                    // The tracker is turned back into an item-1123 record number with FindLong.
                    lngChannelRec =
                        objProvider.Items[1123].Fields["ChannelIdTracker"].FindLong(lngEmergencyPointer);

                    blnCyclingANIAllowed = Strings.StrComp(objProvider.Items[1123].Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(lngChannelRec), "", Microsoft.VisualBasic.CompareMethod.Binary) != 0;

                    // An empty ANI sequence on the dedicated channel also clears CyclingANI in
                    // item 53. ValidateEmergencyEnabled ignores the return value and relies on
                    // this write.
                    if (!blnCyclingANIAllowed)
                    {
                        objProvider.Items[53].Fields["CyclingANI"].set_ValueLong(lngRec,
                            (int)dsdbm_enable_t.
                                cpcv_false);
                    }
                }
            }
        
            return blnCyclingANIAllowed;
            } //end func 

        /* Based on selection in zone and channel, determine which new channel list will be used and set UI with new */
        public void GetAvailableEmChannel(Itier objTier, Iprovider Provider, string UIID, int RecordNr,
            List<string> xComboItems, int lngZoneId = -1)
        {
            // Fills xComboItems with the channel numbers, as strings, of item-1123 channels that
            // lie in zone lngZoneId and on any emergency-enabled network. When the screen
            // network's Em type is not dedicated, the list becomes the field default alone. With
            // no emergency-enabled network or no channel on one, element 0 is set to the default,
            // so the list must already hold an entry.
            int lngScreenRecordNr = Provider.Items[1107].Fields["CurrentNetworkNr"].get_ValueLong(1);
            int[] arrNetworks = null;
            int[] arrRecordNrs = null;
            
            // -1 means no zone was passed, so the zone stored for the screen network is used.
            if (lngZoneId == -1)
                lngZoneId = Provider.get_Field("DSDBM_53_ZONE_ID").get_ValueLong(lngScreenRecordNr);
            
            if (Provider.get_Field("53.ChannelType").get_ValueLong(lngScreenRecordNr) != cEM_DEDICATED_CHANNEL)
            {
                xComboItems.Clear();
                xComboItems.Add(Provider.get_Field(UIID).DefaultValueString);
                return;
            }

            if (!Provider.Items[21].FindMatchesLong("EmergencyEnabled", 1, ref arrNetworks))
            {
                xComboItems[0] = Provider.get_Field(UIID).DefaultValueString;
                return;
            }

            // Now we have the networks in which emergency is enabled, let's find the channels using these networks.
            int[] networkArray = Provider.Items[21].GetValuesAtRecNums(arrNetworks, "NetworkIDTracker").Select(v => Convert.ToInt32(v)).ToArray();

            object[,] varValues = null;
            
            // Only channels in the chosen zone are added, then the list is passed to
            // SortStringsAsNumbers. If no channel is in that zone, the list ends up empty.
            if (Provider.Items[1123].GetMatchingValuesListLong("ChannelNetworkIdUI", networkArray, ref arrRecordNrs))
            {
                varValues = Provider.Items[1123].GetValuesAtRecNums(arrRecordNrs, new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" });
                xComboItems.Clear();
                for (int i = 0; i < arrRecordNrs.Length; i++)
                {
                    if (lngZoneId == Convert.ToInt32(varValues[i, 0]))
                        xComboItems.Add(Convert.ToString(varValues[i, 1]));
                }
                CommonGlobals.SortStringsAsNumbers(xComboItems);
            }
            else
                xComboItems[0] = Provider.get_Field(UIID).DefaultValueString;
            
        }

        /// <summary>
        /// Validates a change of Em channel type for network record lngRec; with no
        /// emergency-enabled network it returns true. Choosing dedicated picks the first channel on
        /// any emergency-enabled network, validates it and stores it as the Em channel. The FCC
        /// check then runs silently; if it fails, the user is asked whether to turn TxOnHighPower
        /// off. With no candidate channel, dedicated is refused. Any other type only shows
        /// information when the network-wide FCC check fails.
        /// </summary>
        public bool ValidateEmChannelType(Itier objTier, object vntValue, int lngRec)
        {
            string strMsg = string.Empty;
            int[] arrNetworks = null;
            int[] arrChannels = null;
            Iprovider objProvider = objTier.CurrentProvider;
            int zoneId = 0;
            int channelNumber = 0;
            bool returnValue = true;

            if (!objProvider.Items[21].FindMatchesLong("EmergencyEnabled", 1, ref arrNetworks))
                return returnValue; // no sites are setup as emergency enabled so dedicated is not avaliable
            
            // Ids of the emergency-enabled networks select the candidate channels, and the first
            // candidate becomes the dedicated channel.
            int[] networkArray = objProvider.Items[21].GetValuesAtRecNums(arrNetworks, "NetworkIdTracker").Select(v => Convert.ToInt32(v)).ToArray(); 
            if (Convert.ToInt32(vntValue) ==(int) pscvem_emergencyChannelType_t.cpcvem_dedicated)
            {
                if (objProvider.Items[1123].GetMatchingValuesListLong("ChannelNetworkIdUI", networkArray, ref arrChannels))
                {
                    // Get the first zone/chan number in list list and ensure the next validation requiremnets are met.
                    object[,] varValues = objProvider.Items[1123].GetValuesAtRecNums(arrChannels, new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelIDTracker" });
                    zoneId = Convert.ToInt32(varValues[0, 0]);
                    channelNumber = Convert.ToInt32(varValues[0, 1]);

                    // With blnMsgDisplay false, a missing emergency sequence is put to the user as
                    // a Yes/No question rather than a flat refusal.
                    returnValue = IsDedicatedChannelValid(objTier, zoneId, channelNumber, false);

                    // Set the emergency dedicated channel to the first available channel
                    if (returnValue)
                    {
                        IdbItem chanTmpItem = objTier.CurrentProvider.Items[53];
                        chanTmpItem.Fields["DSDBM_53_ZONE_ID"].set_ValueLong(lngRec, zoneId);
                        chanTmpItem.Fields["DSDBM_53_CHANNEL_NUMBER"].set_ValueLong(lngRec, channelNumber);
                        // The tracker column of the same row is stored, so the Em record points at
                        // the chosen channel.
                        chanTmpItem.Fields["ChannelIDTracker"].set_ValueLong(lngRec, Convert.ToInt32(varValues[0, 2]));
                    }
                }
                else
                {
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotSetChannelTypeToDedicatedBecauseThereIsNoAnyChannelsOnAnyNetworksWithEmergencyEnabled;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    returnValue = false;
                } 

                if (returnValue)//avoid overriding existing result
                {
                    // Run the check to verify the fcc compliancy is correct - do it without a message and change the txonhighpower to 0 for new dedicated 
                    returnValue = CheckEmFccCompliancyDedicated(objTier, zoneId, channelNumber, false);
                    if (!returnValue)
                    {
                        strMsg =
                            TerminalSupportSoftwareResources.Properties.Resources.TheChannelSelectedIsAnItinerantChannelIfYouContinueTxOnHighPowerWillBeDisabledDoYouWantToContinue;
                        if (
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                                MsgBoxResult.Yes)
                        {
                            // Yes turns TxOnHighPower off in item 53 and accepts the change; No
                            // refuses it.
                            objTier.CurrentProvider.Items[53].Fields["TxOnHighPower"].set_ValueLong(lngRec,
                                                                               (int)
                                                                               dsdbm_enable_t.cpcv_false);
                            returnValue = true;
                        }
                        else
                        {
                            returnValue = false;
                        }
                    }
                }// end if blnReturn
            }

            // ensure the last em channel is itenerant and adjust emhiptx accordingly
            else if (!CheckEmFccCompliancyCurrent(objTier, lngRec))
            {
                // For non-dedicated types only an information message is shown, and the result
                // stays true.
                strMsg =
                    TerminalSupportSoftwareResources.Properties.Resources.ANetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItinera;
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information);
            }
            return returnValue;
        }

        /// <summary>
        /// Checks whether the Em tx power of record lngRec meets compliance. An explicit lngTxPower
        /// is first run through the Brazil check. Then, with FCC compliance on, a dedicated channel
        /// type checks that channel's frequency and any other type checks all channels. Only a
        /// Brazil failure or a dedicated failure makes the result false. A network-wide failure
        /// just shows an information message.
        /// </summary>
        public bool ValidateEmTxPower(Itier objTier, int lngRec, bool blnDisplayMessage = true, bool blnFinalValidate = false, int lngTxPower = -1)
        {
            string strMsg = string.Empty;
            bool blnReturn = true;

            // An explicit lngTxPower is checked against Brazil compliance before the FCC switch is
            // consulted.
            if (lngTxPower != -1)
            {
                if (!TierSupport.gobjLocalTier.Compliance.ValidateEmergencyTxOnHighPowerForBrazil(objTier,
                                                                                              (dsdbm_enable_t)
                                                                                              lngTxPower, lngRec))
                    return false;
            }
            //FCC compliance not enabled, nothing to do
            if (!TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider)) return blnReturn;
            
            Iprovider provider = objTier.CurrentProvider;
            IdbItem chanItem = provider.Items[53];

            // get parent zone and chanID
            int networkId = chanItem.Fields["NetworkId"].get_ValueLong(lngRec);
            int cType = chanItem.Fields["ChannelType"].get_ValueLong(lngRec);
            int zone = chanItem.Fields["DSDBM_53_ZONE_ID"].get_ValueLong(lngRec);
            int chanNum = chanItem.Fields["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(lngRec);

            if (lngTxPower == -1)
            {
                lngTxPower = chanItem.Fields["TxOnHighPower"].get_ValueLong(lngRec);
            }

            // TxOnHighPower 1 maps to power level 4 and any other value to 1, so 0 becomes 1. The
            // ref callees then use this level instead of reading TxOnHighPower themselves.
            if (lngTxPower == 1) lngTxPower = 4;
            else lngTxPower = 1;

            if (cType == cEM_DEDICATED_CHANNEL)
            {
                // validate channel, if zone or channel is changing we must pass these back instead of assuming ScreenZone/Chan is still liying around
                blnReturn = CheckEmFccCompliancyDedicated(objTier, zone, chanNum, ref lngTxPower, false);
                // With messages on, a failure also resets TxOnHighPower to 0. Without messages,
                // false is returned and the field is left as it was.
                if (!blnReturn && blnDisplayMessage)
                {
                    strMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.TxOnHighPowerCannotBeEnabledBecauseTheDedicatedChannelIsAnItinerantChannel;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    //Reset the tx power
                    chanItem.Fields["TxOnHighPower"].set_ValueLong(lngRec, 0);
                }
            }
            else
            {
                // validate entire network
                if (!CheckEmFccCompliancyCurrent(objTier, networkId, ref lngTxPower))
                {
                    // A failing network-wide check only informs the user, and blnReturn stays
                    // true; blnFinalValidate chooses the wording.
                    if (blnFinalValidate)
                    {
                        strMsg =
                            TerminalSupportSoftwareResources.Properties.Resources.ANetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItinera;
                    }
                    else
                    {
                        strMsg =
                            TerminalSupportSoftwareResources.Properties.Resources.ThisNetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItin;
                    }
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information);
                }
            }
            return blnReturn;
        }
        
        /// <summary>
        /// Runs during final validation. With FCC compliance on, the item-53 record of each
        /// emergency-enabled network is validated without messages. The first false result shows
        /// one message and returns false. No emergency-enabled network, or FCC compliance off,
        /// returns true.
        /// </summary>
        public bool FinalValidateEmTxPower(Itier objTier)
        {
            int networkRecord;
            int[] emergencyRecords = null;
            int[] emergencyNetworkId = null;
            bool blnReturn = true;
            Iprovider provider = objTier.CurrentProvider;

            if (!TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider))
                return blnReturn;

            IdbItem emCycle = provider.Items[21];
            if (emCycle.FindMatchesLong("EmergencyEnabled", (int)dsdbm_enable_t.cpcv_true, ref emergencyRecords))
            {
                emergencyNetworkId = new int[emergencyRecords.Length];
                for (int i = 0; i < emergencyRecords.Length; i++)
                {
                    // NetworkPointer values are collected first. Each is then matched against
                    // NetworkId in item 53 to find the Em record.
                    emergencyNetworkId[i] = emCycle.Fields["NetworkPointer"].get_ValueLong(emergencyRecords[i]);
                }
            }
            else
            {
                return blnReturn;
            }

            IdbItem chanItem = provider.Items[53];
            foreach (int network in emergencyNetworkId)
            {
                networkRecord = chanItem.FindMatch(new[] { "NetworkId" }, new object[] { network });
                // Messages are off and final mode is on. A dedicated failure returns false here,
                // while a network-wide failure only informs and the loop continues.
                blnReturn = ValidateEmTxPower(objTier, networkRecord, false, true);
                if (!blnReturn)
                {
                    string strMsg = TerminalSupportSoftwareResources.Properties.Resources.AnItinerantChannelIsBeingUsedAsAnEmergencyChannelTxOnHighPowerShouldBeDisabledBecauseItinerantChanne;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    return blnReturn;
                }

            }
            return blnReturn;
        }

        /// <summary>
        /// Checks that the zone/channel pair can serve as the dedicated Em channel of its own
        /// network. The channel's emergency sequence and network id are looked up, then the item-53
        /// record of that network. A signalling network with callout on requires the emergency
        /// sequence, and cycling ANI on requires the channel to carry an ANI sequence. A Yes on the
        /// ANI question clears CyclingANI.
        /// </summary>
        public bool IsDedicatedChannelValid(Itier objTier, int lngZoneId, int lngChanNr, bool blnMsgDisplay=true)
        {

            string strMsg = string.Empty;
            string[] arrFields = new string[2];
            object[] varValues = new object[2];

            string lstrZoneLabel = TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneId);
            string lstrChanLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, lngZoneId, lngChanNr);
            bool returnVal = true;

            IdbItem chanTmpItem = objTier.CurrentProvider.Items[53];

            arrFields[0] = "ZoneID";
            arrFields[1] = "DSDBM_CHANNEL_CHANNEL_NUMBER";

            varValues[0] = lngZoneId;
            varValues[1] = lngChanNr;

            // FindMatch needs both the zone and the channel number to match in item 1123.
            int lngRecordNr = objTier.CurrentProvider.Items[1123].FindMatch(arrFields, varValues);

            int lngChanNetworkId =
                objTier.CurrentProvider.Items[1123].Fields["ChannelNetworkIdUI"].get_ValueLong(
                    lngRecordNr);

            string lstEmChanSeqVal =
                objTier.CurrentProvider.Items[1123].Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString
                    (lngRecordNr);

            // lngRecordNr is reused: from here on it is the item-53 record whose NetworkId equals
            // the channel's network id.
            lngRecordNr = chanTmpItem.FindRecNumOfId("NetworkId", lngChanNetworkId, (CVOptBase)1);

            int rec = TierSupport.gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(objTier.CurrentProvider, lngChanNetworkId);

            // None, trunked and conventional networks skip the emergency-sequence test.
            switch (TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(objTier.CurrentProvider, rec))
            {
                case cpcvnw_networkType_t.cpcvnw_none:
                    break;

                case cpcvnw_networkType_t.cpcvnw_trunked:
                    break;

                case cpcvnw_networkType_t.cpcvnw_conventional:
                    break;

                default:
                    // Callout on with an empty emergency sequence fails. With messages on, the
                    // user is told and false is returned; without them, a Yes/No question lets the
                    // user accept the channel anyway.
                    if (chanTmpItem.Fields["CalloutType"].get_ValueLong(lngRecordNr) != 0 && String.IsNullOrEmpty(lstEmChanSeqVal))
                    {
                        if (blnMsgDisplay)
                        {
                            strMsg =
                                TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAChannelMustHaveAnEmergencySequenceDefin;
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, lngChanNr.ToString(),
                                                      lstrChanLabel, lngZoneId.ToString(), lstrZoneLabel);
                            return false;
                        }

                        strMsg =
                            TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAndCannotBeUsedAsADedicatedEmergencyChan;
                        if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, lngChanNr.ToString(),
                                                      lstrChanLabel, lngZoneId.ToString(),
                                                      lstrZoneLabel) == MsgBoxResult.No)
                        {
                            return false;
                        }
                    }
                    break;
            }


            // With CyclingANI on and no ANI on the channel, Yes clears CyclingANI so the channel
            // can still be chosen, and No returns false.
            if (chanTmpItem.Fields["CyclingANI"].get_ValueLong(lngRecordNr) == (int)dsdbm_enable_t.cpcv_true)
            {
                if (!TierSupport.gobjLocalTier.ChannelUtils.CheckChannelHasANI(objTier, lngZoneId, lngChanNr))
                {
                    strMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnAniSequenceDefinedToSelectThisChannelForTheDedicatedEmergencyCha;
                    if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, lngChanNr.ToString(),
                                                          lstrChanLabel, lngZoneId.ToString(),
                                                          lstrZoneLabel) == MsgBoxResult.Yes)
                    {
                        returnVal = true;
                        // Set cycling ANI in em channel to false to overcome deadlock
                        chanTmpItem.Fields["CyclingANI"].set_ValueLong(lngRecordNr, (int)dsdbm_enable_t.cpcv_false);
                    }
                    else
                    {
                        returnVal = false;
                    }
                }
            }
            return returnVal;
        }

        /* Return false if more restrictive power is enforced by current network*/
        public bool CheckEmFccCompliancyCurrent(Itier objTier, int recordNumber)
        {
            // Passing -1 makes the ref overload read TxOnHighPower from item 53 at recordNumber.
            int txValue = -1;
            return CheckEmFccCompliancyCurrent(objTier, recordNumber, ref txValue);
        }

        /// <summary>
        /// Checks every channel record of item 1123 against one power level and returns false at
        /// the first frequency where that level is not allowed. FCC compliance off returns true. An
        /// incoming lngTxPower other than -1 is used as given and not read from item 53.
        /// </summary>
        public bool CheckEmFccCompliancyCurrent(Itier objTier, int recordNumber, ref int lngTxPower)
        {
            bool returnValue = true;
            bool blnTmpMsg = false;
            Iprovider objProvider = objTier.CurrentProvider;
            if (!TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider))
            {
                return returnValue;
            }

            IdbItem chanTmpItem = objProvider.Items[1123];
            IdbItem networkTmpItem = objProvider.Items[53];

            // Compare the tx frequency of each channel with the power and fail if the power is not allowed.
            if (lngTxPower == -1)
            {
                if (networkTmpItem.Fields["TxOnHighPower"].get_ValueLong(recordNumber) == 1)
                {
                    lngTxPower = 4;
                }
                else
                {
                    lngTxPower = 1;
                }
            }
            for (int i = 1; i <= chanTmpItem.RecordCount; i++)
            {
                double opFreqMhz = System.Convert.ToDouble(chanTmpItem.Fields["ChannelTxFreqUI"].get_ValueString(i));
                blnTmpMsg = TierSupport.gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(opFreqMhz,
                                                                                            (cpcmch_powerLevel_t)
                                                                                            lngTxPower);
                if (!blnTmpMsg) return false;
            }
            return returnValue;
        }

        /* needs the same tx power value as CheckEmFccCompliancyDedicated Called from validateEmTxPower, at which point when needs to tell us if it changed the tx power value i.e Low to High */

        public bool CheckEmFccCompliancyDedicated(Itier objTier, int lngZoneId, int lngChanNr, bool blnMsgDisplay=true)
        {
            // Passing -1 makes the ref overload read TxOnHighPower for the channel's network.
            int txValue = -1;
            return CheckEmFccCompliancyDedicated(objTier, lngZoneId, lngChanNr, ref txValue, blnMsgDisplay);
        }

        /// <summary>
        /// Checks only the chosen channel's tx frequency against the power level; FCC compliance
        /// off returns true. On a failure with messages on, Yes turns TxOnHighPower off for the
        /// channel's network and still returns true. No, or a failure with messages off, returns
        /// false.
        /// </summary>
        public bool CheckEmFccCompliancyDedicated(Itier objTier, int lngZoneId, int lngChanNr, ref int lngTxPower, bool blnMsgDisplay)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            if (!TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider))
            {
                return true;
            }

            bool returnValue = true;
            string tmpMsg = string.Empty;

            IdbItem chanTmpItem = objProvider.Items[1123];
            IdbItem networkTmpItem = objProvider.Items[53];

            //find channel
            int chanRecNum = chanTmpItem.FindMatch(new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[] { lngZoneId, lngChanNr });
            // The channel's network id locates the item-53 record whose TxOnHighPower is read and,
            // on Yes, cleared.
            int chanNetworkId = chanTmpItem.Fields["ChannelNetworkIdUI"].get_ValueLong(chanRecNum);

            int networkSearch = networkTmpItem.FindMatch(new[] { "NetworkId" }, new object[] { chanNetworkId });
            
            if (lngTxPower == -1)
            {
                if (networkTmpItem.Fields["TxOnHighPower"].get_ValueLong(networkSearch) == 1)
                {
                    lngTxPower = 4;
                }
                else
                {
                    lngTxPower = 1;
                }
            }

            if (!TierSupport.gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(Convert.ToDouble(chanTmpItem.Fields["ChannelTxFreqUI"].get_ValueString(chanRecNum)), (cpcmch_powerLevel_t)lngTxPower)) 
            {
                if (blnMsgDisplay)
                {
                    tmpMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.TheSelectedChannelIsAnFccItinerantChannelTransmitOnHighPowerWillBeDisabledDoYouWishToContinue;
                    if (objTier.Messenger.MsgBox(tmpMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                        MsgBoxResult.Yes)
                        networkTmpItem.Fields["TxOnHighPower"].set_ValueLong(networkSearch, 0);
                    else
                        return false;
                }
                else
                    return false;
            }
            return returnValue;
        }

        /** Required for the selection of the emergency channel. Updates everything off of selecting channel, or zone channel depending on what is selected, zone or channel*/

        public bool UpdateEmChannel(Itier objTier, object vntValue, int lngRec)
        {
            // Handles a new Em zone in vntValue: the channel list for that zone is built, and its
            // first entry becomes the Em channel number. The seeded empty entry gives
            // GetAvailableEmChannel an element 0 to overwrite on its fallback paths, where the
            // field default is then parsed as the channel number. Returns true.
            List<string> xComboItems = new List<string>();

            xComboItems.Add(string.Empty);//needs something for the out variable
            GetAvailableEmChannel(objTier, objTier.CurrentProvider, "DSDBM_53_CHANNEL_NUMBER", lngRec, xComboItems,
                                   Convert.ToInt32(vntValue));
            // The first listed channel of the new zone becomes the Em channel number, and
            // EmChannel is set from the zone and that number.
            objTier.CurrentProvider.get_Field("DSDBM_53_CHANNEL_NUMBER").set_ValueLong(lngRec,Convert.ToInt32(xComboItems[0]));

            objTier.CurrentProvider.get_Field("EmChannel").set_ValueLong(lngRec,
                                              TierSupport.gobjLocalTier.ZoneUtilities.GetChannelID(objTier, Convert.ToInt32(vntValue), 
                                          Convert.ToInt32(xComboItems[0])));

            return true;
        }

        /* Checks to see if channel is dedicated, checks to see if net id is the same for selected channel and current network, checks FCC compliance if done */
        public bool OnChangeEmChannel(Itier objTier, int lngZoneId, int lngChanNr, int lngRec)
        {
            // Validates choosing a zone/channel as the dedicated Em channel of network lngRec. For
            // a channel that is found, a tx power of off, a channel on another network and an FCC
            // failure each ask the user, and No refuses. IsDedicatedChannelValid must also pass. A
            // pair not found in item 1123 returns true.
            bool blnReturn = true;

            Iprovider objProvider = objTier.CurrentProvider;
            IdbItem chanTmpItem = objProvider.Items[1123];
            IdbItem networkTmpItem = objProvider.Items[21];

            int lngSearchCRecNr = chanTmpItem.FindMatch(new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[] { lngZoneId,
                                                         lngChanNr });

            // FindMatch returning 0 means the pair was not found; nothing is checked then and true
            // is returned.
            if (lngSearchCRecNr != 0)
            {
                if (chanTmpItem.Fields["TxPower"].get_ValueLong(lngSearchCRecNr) ==
                    (int)pscmch_txPower_t.cpcmch_offMode)
                {
                    string strMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel;
                    if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                        MsgBoxResult.No)
                    {
                        return false;
                    }
                }
                // Test to see that emergency channel selected is valid
                if (!IsDedicatedChannelValid(objTier, lngZoneId, lngChanNr))
                    return false;

                // A channel on another network is allowed only after the user confirms.
                if (chanTmpItem.Fields["ChannelNetworkIdUI"].get_ValueLong(lngSearchCRecNr) != networkTmpItem.Fields["NetworkIDTracker"].get_ValueLong(lngRec))
                {
                    string strMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN;
                    if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                        MsgBoxResult.No)
                    {
                        return false;
                    }
                }

                // blnReturn is still true here, so the FCC check with messages decides the result.
                if (blnReturn) //avoid overriding existing result
                    blnReturn = CheckEmFccCompliancyDedicated(objTier, lngZoneId, lngChanNr);
            }

            return blnReturn;
        }

        /* This is mainly used for temporarily storing it in case it gets changed and needs to go back. Running this function stores it in the UI fields */

        public void GetEmChannelInfo(Itier objTier, int lngNetRec, ref int lngEmZone, ref int lngEmChanNum, ref int lngEmChanId)
        {
            // Copies the Em zone, channel number and channel tracker of network record lngNetRec
            // out through the ref parameters; SetEmChannelInfo writes the same three fields back.
            IdbItem chanItem = objTier.CurrentProvider.Items[53];
            lngEmZone = chanItem.Fields["DSDBM_53_ZONE_ID"].get_ValueLong(lngNetRec);
            lngEmChanNum = chanItem.Fields["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(lngNetRec);
            
            lngEmChanId = chanItem.Fields["ChannelIDTracker"].get_ValueLong(lngNetRec);
        }

        /* As above, used to set the UIs*/
        public void SetEmChannelInfo(Itier objTier, int lngNetRec, int lngEmZone, int lngEmChanNum, int lngEmChanId)
        {
            // Restores the three fields read by GetEmChannelInfo, all at record lngNetRec of item
            // 53.
            IdbItem chanItem = objTier.CurrentProvider.Items[53];
            chanItem.Fields["DSDBM_53_ZONE_ID"].set_ValueLong(lngNetRec, lngEmZone);
            chanItem.Fields["DSDBM_53_CHANNEL_NUMBER"].set_ValueLong(lngNetRec, lngEmChanNum);

            chanItem.Fields["ChannelIDTracker"].set_ValueLong(lngNetRec, lngEmChanId);
        }

        /// <summary>
        /// This is required because all channels have a selcall-sequence in each channel which is returned by a network added by the SNP
        /// If we add a network and assign it to a channel there will already be a value in all these sequences because these are purely abstract derived or system fields
        /// and have not in fact been ovrridden although they should be for conventional or provider based sites which generally do not rely on the SNP to provide a group/default 
        /// sequence value. 
        /// </summary>
        public bool InitialiseChannelPresets(Itier objTier, int value, int RecordNr)
        {
            // Prepares network record RecordNr; value is used as the record number into the ANI
            // preset fields. Channels on the network lose their ANI, auto-ack and emergency
            // sequences. With emergency and cycling ANI on but no ANI preset, the user is asked to
            // continue, and Yes turns cycling ANI off. A repeat callout with number 1 revalidates
            // its interval, and thirteen signalling fields return to their defaults. Returns false
            // only when the user answers No.
            int[] recs = null;

            Iprovider provider = objTier.CurrentProvider;

            // Get the network ID
            int networkId = provider.get_Field("NetworkID").get_ValueLong(RecordNr);

            // Channels of both items whose ChannelNetworkIdUI equals this network's id lose all
            // three sequence fields, but only when at least one of them is non-empty.
            IdbItem system5Chan = provider.Items[5];
            if (system5Chan.FindMatchesLong("ChannelNetworkIdUI", networkId, ref recs))
            {
                foreach (int rec in recs)
                {
                    if (networkId == system5Chan.Fields["ChannelNetworkIdUI"].get_ValueLong(rec))
                    {
                        if (!string.IsNullOrEmpty(system5Chan.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(rec)) ||
                            !string.IsNullOrEmpty(system5Chan.Fields["DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"].get_ValueString(rec)) ||
                            !string.IsNullOrEmpty(system5Chan.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(rec)))
                        {
                            system5Chan.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(rec, string.Empty);
                            system5Chan.Fields["DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"].set_ValueString(rec, string.Empty);
                            system5Chan.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(rec, string.Empty);
                        }
                    }
                }
            }

            IdbItem expChan = provider.Items[1123];
            if (expChan.FindMatchesLong("ChannelNetworkIdUI", networkId, ref recs))
            {
                foreach (int rec in recs)
                {
                    if (networkId == expChan.Fields["ChannelNetworkIdUI"].get_ValueLong(rec))
                    {
                        if (!string.IsNullOrEmpty(expChan.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(rec)) ||
                            !string.IsNullOrEmpty(expChan.Fields["DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"].get_ValueString(rec)) ||
                            !string.IsNullOrEmpty(expChan.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(rec)))
                        {
                            expChan.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(rec, string.Empty);
                            expChan.Fields["DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"].set_ValueString(rec, string.Empty);
                            expChan.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(rec, string.Empty);
                        }
                    }
                }
            }
            // Update the features that initialise ANI cycling.
            if (provider.get_Field("EmergencyEnabled").get_ValueLong(RecordNr) == (int)dsdbm_enable_t.cpcv_true &
                provider.get_Field("EmCyclingANI").get_ValueLong(RecordNr) == (int)dsdbm_enable_t.cpcv_true)
            {
                // Find out the signalling system. If there is no cycle ANI sequence
                // check for signaling types that use dtmf String: If the Dtmf_ANI is empty
                // For all other systems I don't know any setting to check...

                cpcvnw_networkType_t intSignalSystem = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(RecordNr);
                // Reached only with emergency and EmCyclingANI both on. An empty ANI field for the
                // signalling type picks a warning; types without a case set no message.
                string strMsg = string.Empty;

                switch (intSignalSystem)
                {
                    case cpcvnw_networkType_t.cpcvnw_dtmf:
                        if (string.IsNullOrEmpty(provider.get_Field("DTMFANISequence").get_ValueString(value)))
                        {
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisDtmfSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCon;
                        }
                        break;
                    case cpcvnw_networkType_t.cpcvnw_selcall:
                        if (string.IsNullOrEmpty(provider.get_Field("FreeFormSequence5").get_ValueString(value)))
                        {
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisSelcallSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou;
                        }
                        break;
                    case cpcvnw_networkType_t.cpcvnw_mdc1200:
                        if (String.IsNullOrEmpty(provider.get_Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(value)))
                        {
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisMdc1200SystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou;
                        }
                        break;
                    default:
                        break;
                }

                // No returns false before the repeat-interval check and the resets below, although
                // the channel sequences are already cleared. Yes turns EmCyclingANI off.
                if (!string.IsNullOrEmpty(strMsg))
                {
                    if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                        MsgBoxResult.No)
                    {
                        return false;
                    }
                    provider.get_Field("EmCyclingANI").set_ValueLong(RecordNr, (int)dsdbm_enable_t.cpcv_false);
                }
            }
            // A repeat callout with a callout number of 1 re-runs the repeat-interval validation
            // for this record.
            if (provider.get_Field("EmCalloutType").get_ValueLong(RecordNr) == (int)pscvem_calloutCyclingOption_t.cpcvem_repeatCallout)
            {
                if (provider.get_Field("EmCalloutNumber").get_ValueLong(RecordNr) == 1)
                {
                    Tiers.T8100.modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", RecordNr);
                }
            }
            // Reset signalling related values
            string[] controlArray = new string[13] {"AutoAckType", "AutoAckDelay", "ExpectAck",

                    "SelcallRMRAcknowledge", "SelcallRMRAlert",
					"SelcallRMRCallClear", "ToneBlankingTimer", 
					"DeferredCalling_t9k", "NetworkPreemphasiseSignalling_t9k",
					"NoAckRetryNumber","WaitForAckTime","ToneBlankingDeactivationTimer",
					"NetworkToneBlanking"};
            // The array size of 13 must equal the number of names listed. Each field goes back to
            // its default for this record.
            foreach (string ctr in controlArray)
            {
                IdbField fld = provider.get_Field(ctr);
                fld.set_ValueLong(RecordNr, fld.DefaultValueLong);
            }
            return true;
        }


        /// <summary>
        /// Collects into arrChanRec the item-1123 record numbers of dedicated Em channels whose
        /// ChannelNetworkIdUI equals lngNetId, in the order of the Em records. Returns true when at
        /// least one matches. Otherwise it returns false and leaves arrChanRec as passed in.
        /// </summary>
        private bool AnyDedicatedChannelsThisNetwork(Itier objTier, int lngNetworkRec, int lngNetId, ref int[] arrChanRec)
        {
            bool blnReturn = false;
            int[] tempArrayItr = null;

            // Get all the dedicated channels
            IcolDbItems cols = objTier.CurrentProvider.Items;
            IdbItem chanItem = cols[53]; // Emergency
            IdbItem tmpChanItem = cols[1123]; // Expanded Channels

            if (chanItem.FindMatchesLong("ChannelType", cEM_DEDICATED_CHANNEL, ref tempArrayItr))
            {
                object[,] objVarValues = chanItem.GetValuesAtRecNums(tempArrayItr, new[] { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" });

                int[] tempArray = new int[objVarValues.GetLength(0)];
                int Count = 0;
                for (int row = 0; row <= objVarValues.GetUpperBound(0); row++)
                {
                    bool foundMatch = false;

                    // Zone and channel number are matched in item 1123; 0 means not found and
                    // counts as no match.
                    int chanRecordNr = tmpChanItem.FindMatch(new[] { "ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
                                                              new object[] { objVarValues[row, 0], objVarValues[row, 1] }, (Types.MatchType.cpcv_matchNormal));

                    if ((chanRecordNr != 0))
                    {
                        if (tmpChanItem.Fields["ChannelNetworkIdUI"].get_ValueLong(chanRecordNr) == lngNetId)
                            foundMatch = true;
                    }
                    if (foundMatch)
                    {
                        Count = Count + 1;
                        tempArray[row] = chanRecordNr;
                    }
                    else
                    {
                        // -1 marks the rows that the compaction below skips.
                        tempArray[row] = -1;
                    }
                }

                if (Count != 0)
                {
                    // Example: three dedicated rows where only the second matches record 7 give
                    // tempArray {-1, 7, -1} and arrChanRec {7}.
                    arrChanRec = new int[Count];
                    Count = 0;
                    foreach (int iTemp in tempArray)
                    {
                        if (iTemp != -1)
                        {
                            arrChanRec[Count] = iTemp;
                            Count = Count + 1;
                        }
                    }
                    blnReturn = true;
                }
            }
            return blnReturn;
        }

        /// <summary>
        /// Blanks RepeaterAccessToneSeq and Lead-In-ToneSeq on every item-5 and item-1123 channel
        /// whose ChannelNetworkIdUI equals the NetworkID at recordNr. It writes only when one of
        /// the two is non-empty, and returns true.
        /// </summary>
        public bool InitialiseChannelToneSettings(Itier objTier, int recordNr)
        {
            int[] recordsArray = null;

            var provider = objTier.CurrentProvider;

            int networkId = provider.get_Field("NetworkID").get_ValueLong(recordNr);
            IdbItem system5Chan = provider.Items[5];
            if (system5Chan.FindMatchesLong("ChannelNetworkIdUI", networkId, ref recordsArray))
            {
                foreach (int num4 in recordsArray)
                {
                    if (networkId == system5Chan.Fields["ChannelNetworkIdUI"].get_ValueLong(num4))
                    {
                        if (!string.IsNullOrEmpty(system5Chan.Fields["RepeaterAccessToneSeq"].get_ValueString(num4)) ||
                            !string.IsNullOrEmpty(system5Chan.Fields["Lead-In-ToneSeq"].get_ValueString(num4)))
                        {
                            system5Chan.Fields["RepeaterAccessToneSeq"].set_ValueString(num4, string.Empty);
                            system5Chan.Fields["Lead-In-ToneSeq"].set_ValueString(num4, string.Empty);
                        }
                    }
                }
            }
            IdbItem expChan = provider.Items[1123];
            if (expChan.FindMatchesLong("ChannelNetworkIdUI", networkId, ref recordsArray))
            {
                foreach (int num4 in recordsArray)
                {
                    if (networkId == expChan.Fields["ChannelNetworkIdUI"].get_ValueLong(num4))
                    {
                        if (!string.IsNullOrEmpty(expChan.Fields["RepeaterAccessToneSeq"].get_ValueString(num4)) ||
                            !string.IsNullOrEmpty(expChan.Fields["Lead-In-ToneSeq"].get_ValueString(num4)))
                        {
                            expChan.Fields["RepeaterAccessToneSeq"].set_ValueString(num4, string.Empty);
                            expChan.Fields["Lead-In-ToneSeq"].set_ValueString(num4, string.Empty);
                        }
                    }
                }
            }

           
            return true;
        }

        /// <summary>
        /// After a network's signalling changes to newSigType and newSigId, clears the PTT
        /// signalling settings of lngNetRec when the new system owns no ANI preset. Selcall means
        /// no match in item 1077, DTMF no type 101 to 105 preset with that id, and MDC1200 no
        /// non-empty ANI hex. Other types keep their settings.
        /// </summary>
        public void ResetPTTSignalling(Itier objTier, int newSigId, cpcvnw_networkType_t newSigType, int lngNetRec)
        {
            int[] recordsArray = null;
            var provider = objTier.CurrentProvider;
            IdbField sigSysIdField;
            bool blnAniFound = false;

            switch (newSigType)
            {
                case cpcvnw_networkType_t.cpcvnw_selcall:
                    if (provider.Items[1077].CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", newSigId) == 0)
                        ResetPTTFields(objTier, lngNetRec);
                    break;
                case cpcvnw_networkType_t.cpcvnw_dtmf:
                    // The DTMF reset runs only when no ANI preset (types 101 to 105) exists for
                    // the new system.
                    if (provider.Items[66].GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, ref recordsArray))
                    {
                        sigSysIdField = provider.Items[66].Fields["DTMFNetworkPresetSeqSigSysID"];
                        foreach (int rec in recordsArray)
                        {
                            if (sigSysIdField.get_ValueLong(rec) == newSigId)
                            {
                                blnAniFound = true;
                                break;
                            }
                        }
                    }
                    if (!blnAniFound)
                        ResetPTTFields(objTier, lngNetRec);
                    break;
                case cpcvnw_networkType_t.cpcvnw_mdc1200:
                    // MDC1200 keeps the PTT settings only when a record of the new system has a
                    // non-empty ANI hex.
                    if (provider.Items[146].FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", newSigId, ref recordsArray))
                    {
                        foreach (int rec in recordsArray)
                        {
                            if (!String.IsNullOrEmpty(provider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].get_ValueString(rec)))
                            {
                                blnAniFound = true;
                                break;
                            }
                        }
                    }
                    if (!blnAniFound)
                        ResetPTTFields(objTier, lngNetRec);
                    break;
            }
        }

        /// <summary>
        /// Turns PTT press signalling, PTT release signalling and suppress-when-busy off for record
        /// lngNetRec. The three include-with-PTT options and the ANI suppression time return to
        /// their defaults.
        /// </summary>
        private void ResetPTTFields(Itier objTier, int lngNetRec)
        {
            var provider = objTier.CurrentProvider;
            provider.get_Field("SIGNALLINGONPTTRELEASE_T9K").set_ValueLong(lngNetRec, 0);
            provider.get_Field("SIGNALLINGONPTTPRESS_T9K").set_ValueLong(lngNetRec, 0);
            provider.get_Field("SuppressPTTPressWhenBusy_t9k").set_ValueLong(lngNetRec, 0);
            provider.get_Field("IncludePTTSignallingWithPTT_t9k").ResetToDefault(lngNetRec);
            provider.get_Field("IncludePTTSignallingWithEPTT1_t9k").ResetToDefault(lngNetRec);
            provider.get_Field("IncludePTTSignallingWithEPTT2_t9k").ResetToDefault(lngNetRec);
            provider.get_Field("ANISuppressionTime_t9k").ResetToDefault(lngNetRec);
        }

        /// <summary>
        /// Reports whether channel id lngChanId is the dedicated Em channel (ChannelType 1) of some
        /// network that has TxOnHighPower on.
        /// </summary>
        public bool IsChanDedicatedEmHiPwr(Itier objTier, int lngChanId)
        {
            string[] arrFields = new string[] { "ChannelIDTracker", "ChannelType", "TxOnHighPower" };
            object[] varValues = new object[] { lngChanId, 1, (int)dsdbm_enable_t.cpcv_true };
            IdbItem emergencyItem = objTier.CurrentProvider.Items[53];

            // All three fields must match, and FindMatch returns 0 when no item-53 record does.
            if (emergencyItem.FindMatch(arrFields, varValues, Types.MatchType.cpcv_matchNormal) != 0)
                return true;

            return false;
        }

        /// <summary>
        /// Checks the last record of the emergency item. When the Compliance helper requires Brazil
        /// compliance for that record, high-power emergency Tx is turned off there.
        /// </summary>
        public virtual void PostAddNetwork(Iprovider provider)
        {
            var emergencyItem = provider.Torso().DSDBM_EMERGENCY;
            // The record count doubles as the number of the last emergency record, which is the
            // one checked and changed.
            int recordCount = emergencyItem.DbItem.RecordCount;

            if (TierSupport.gobjLocalTier.Compliance.IsBrazilComplianceRequiredForConventionalOrP25Profile(provider, recordCount))
            {
                emergencyItem[recordCount].DSDBM_EMERG_HIGH_POWER_TX = dsdbm_enable_t.cpcv_false;
            }
        }

        #endregion
	}
}
