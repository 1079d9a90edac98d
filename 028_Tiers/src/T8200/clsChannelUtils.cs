using ComVectorLib1;
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using XpaCore.CommonTier;

namespace Tiers.T8200
{
    /// <summary>
    /// Provides supporting methods for the channel tiers.
    /// </summary>
    public class clsChannelUtils : ChannelsBase
    {
        #region Public Methods
        #region Signalling and Selcall

        /// <summary>
        ///     Gets the associated ChannelNetwork record for a given Torso Channel record
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngChanRec">Torso Channel record number.</param>
        /// <returns>
        ///     Record number of element in ChannelNetwork table with same Unique id
        ///     as the Torso Channel record.
        /// </returns>
        /// <remarks>
        ///     Currently, the ChannelNetwork table is only used for getting the
        ///     Channel Sig/DTMF system type and ID.
        /// </remarks>
        public int GetChannelNetworkRec(Itier objTier, int lngChanRec, int lngItemNr = (int)dsdbm_items_main.DSDBM_ITEM_CHANNEL)
        {
            int chanNetId = 0;
            int retVal = 0;
            IdbField fld = null;

            Iprovider prov = objTier.CurrentProvider;

            // Record numbers are 1-based; zero, negatives and numbers past the end skip the lookup
            // and yield -1.
            if (lngChanRec >= 1 & lngChanRec <= prov.Items[lngItemNr].RecordCount)
            {
                chanNetId = prov.Items[lngItemNr].Fields["ChannelNetworkIdUI"].get_ValueLong(lngChanRec);

                fld = prov.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_NETWORK].Fields["NetworkIDTracker"];

                // Linear scan of the network table; the first record whose NetworkIDTracker equals
                // the channel's ChannelNetworkIdUI wins, so duplicate ids resolve to the lowest
                // record.
                for (retVal = 1; retVal <= fld.RecordCount; retVal++)
                {
                    if (fld.get_ValueLong(retVal) == chanNetId)
                    {
                        return retVal;
                    }
                }
            }
            // -1 covers both an out-of-range channel record and a network id with no matching
            // network record.
            return -1;
        }

        /// <summary>
        ///     Gets the signalling system type for a given Torso Channel record.
        /// </summary>
        /// <param name="objTier">Current Tier object</param>
        /// <param name="lngChanRec">Torso Channel record number.</param>
        /// <returns>
        ///     Signalling type from SignallingType field in the ChannelNetwork table.
        /// </returns>
        public int GetChannelSigSysType(Itier objTier, int lngChanRec, int lngItemNr = (int)dsdbm_items_main.DSDBM_ITEM_CHANNEL)
        {
            int netRec = GetChannelNetworkRec(objTier, lngChanRec, lngItemNr);

            IdbField fld = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_NETWORK].Fields["SignallingType"];

            // Guards against the -1 "not found" result before reading the SignallingType field.
            if ((netRec != -1) & (netRec <= fld.RecordCount))
            {
                return fld.get_ValueLong(netRec);
            }
            else
            {
                return -1;
            }
        }

        /// <summary>
        ///     Gets the signalling system ID for a given Torso Channel record.
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngChanRec">Torso Channel record number.</param>
        /// <param name="lngSigType">
        ///     System type ID. Use current tier's sig/DTMF enums to reference
        ///     the returned value.
        /// </param>
        /// <returns>
        ///     Unique ID of the active sig/DTMF system for the given channel, or -1
        ///     if not found.
        /// </returns>
        public int GetChannelSigSysId(Itier objTier, int lngChanRec, int lngItemNr = (int)dsdbm_items_main.DSDBM_ITEM_CHANNEL)
        {
            int lngSigType = 0;
            // Overload for callers that do not need the signalling type; the value written to the
            // ref argument is discarded.
            return GetChannelSigSysId(objTier, lngChanRec, lngItemNr, ref lngSigType);
        }
        public int GetChannelSigSysId(Itier objTier, int lngChanRec, int lngItemNr, ref int lngSigType)
        {
            int netRec = GetChannelNetworkRec(objTier, lngChanRec, lngItemNr);

            IdbField sigTypeFld = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_NETWORK].Fields["SignallingType"];
            IdbField netSignallingIDFld = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_NETWORK].Fields["NetworkSignallingID"];

            // The signalling type is written back only when a network record is found; otherwise
            // the caller's lngSigType keeps its incoming value.
            if ((netRec >= 1) & (netRec <= sigTypeFld.RecordCount))
            {
                lngSigType = Convert.ToInt32(sigTypeFld.get_ValueLong(netRec));
                // A channel whose network has signalling type None reports no system id (-1), even
                // though a NetworkSignallingID value may be stored.
                if (lngSigType != (int)enums.cpcmch_sigType.cSigType_None)
                {
                    return netSignallingIDFld.get_ValueLong(netRec);
                }
            }
            return -1;
        }

        /// <summary>
        /// Checks for signalling and selcall sequences that are globally specified (free form) and applies them if
        /// they are defined.
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="lngChanRec"></param>
        /// <param name="lngItemNr"></param>
        /// <remarks>
        /// This method uses a channel network record to determine which global sequences to apply.
        /// </remarks>
        public void AddDefaultFreeFormPresets(Itier objTier, int lngChanRec, int lngItemNr = (int)dsdbm_items_main.DSDBM_ITEM_CHANNEL)
        {
            // The network record is looked up twice here, once for the type and once for the id;
            // both calls must agree on lngItemNr.
            cpcvnw_networkType_t netType = (cpcvnw_networkType_t)GetChannelSigSysType(objTier, lngChanRec, lngItemNr);
            int netId = GetChannelSigSysId(objTier, lngChanRec, lngItemNr);
            int[] iSequenceIndex = null;
            string[] iChannelFields = null;
            int[] iDsdbmItems = null;
            int i = 0;
            List<string> retCols = null;
            Iprovider prov = objTier.CurrentProvider;

            // Only a positive system id leads to presets being applied; -1 (no network or no
            // signalling) and 0 leave the channel unchanged.
            if (netId > 0)
            {
                switch (netType)
                {
                    case cpcvnw_networkType_t.networkType_SELCALL:
                        // The three item tables line up index for index with the three channel
                        // fields below; keep both arrays in the same order.
                        iDsdbmItems = new int[] { (int)dsdbm_items_main.DSDBM_ITEM_SELCALL_FREE_FORM_ANI_SEQUENCE, (int)dsdbm_items_main.DSDBM_ITEM_SELCALL_FREE_FORM_AUTO_ACK_SEQUENCE, (int)dsdbm_items_main.DSDBM_ITEM_SELCALL_FREE_FORM_EMERGENCY_SEQUENCE };
                        iChannelFields = new string[] { "DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE" };
                        for (i = 0; i <= iDsdbmItems.Length - 1; i++)
                        {
                            // Only the first matching sequence record is used when several belong
                            // to the same signalling system.
                            if (prov.Items[iDsdbmItems[i]].FindMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", netId, ref iSequenceIndex))
                            {
                                prov.Items[lngItemNr].Fields[iChannelFields[i]].set_ValueString(lngChanRec, prov.Items[iDsdbmItems[i]].Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(iSequenceIndex[0]));
                            }
                        }
                        return;
                    case cpcvnw_networkType_t.networkType_DTMF_VOICE:
                        iChannelFields = new string[] { "DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE" };
                        retCols = new List<string>();
                        for (i = 0; i <= iChannelFields.Length - 1; i++)
                        {
                            // Slot 0 holds an empty entry so that index 1 is the first real
                            // sequence; Count - 1 > 0 means at least one sequence was returned.
                            retCols.Clear();
                            retCols.Add(string.Empty);
                            // retCols is cleared for each field, as in the MDC1200 branch, so
                            // index 1 always belongs to the current field's sequences.
                            TierSupport.gobjLocalTier.DTMF.GetSequencesComboItems(objTier, iChannelFields[i], lngChanRec, retCols);
                            if (retCols.Count - 1 > 0)
                            {
                                prov.Items[lngItemNr].Fields[iChannelFields[i]].set_ValueString(lngChanRec, retCols[1]);
                            }
                        }
                        return;
                    // MDC1200 breaks out of the switch to reach the shared code below; every other
                    // type returns from inside the switch.
                    case cpcvnw_networkType_t.networkType_MDC1200:
                        break;
                    default:
                        return;
                }
                iChannelFields = new string[] { "DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE" };
                retCols = new List<string>();
                for (i = 0; i <= iChannelFields.Length - 1; i++)
                {
                    // The list is cleared for each field so that index 1 always belongs to the
                    // current field's sequences.
                    retCols.Clear();
                    retCols.Add(string.Empty);
                    TierSupport.gobjLocalTier.MDC1200.GetSequencesComboItems(objTier, iChannelFields[i], lngChanRec, retCols);
                    if (retCols.Count - 1 > 0)
                    {
                        prov.Items[lngItemNr].Fields[iChannelFields[i]].set_ValueString(lngChanRec, retCols[1]);
                    }
                }
            }
        }


        /// <summary>
        /// Determines if a channel has an ANI sequence preset or not.
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="lngZone"></param>
        /// <param name="lngChannel"></param>
        /// <returns></returns>
        public bool CheckChannelHasANI(Itier objTier, int lngZone, int lngChannel)
        {
            IdbItem Chan = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL];
            // FindMatchBinary on two key columns relies on the table being sorted by zone and then
            // channel number; -1 means no match.
            int lngRecord = Chan.FindMatchBinary(new string[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[] { lngZone, lngChannel });
            if (lngRecord != -1)
            {
                string anisequence = Chan.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(lngRecord);
                // An empty or null ANI sequence counts as no preset.
                return !string.IsNullOrEmpty(anisequence);
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Determines if a channel has signalling presets (ANI, Auto Ack, or Emergency) or not
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="lngZone"></param>
        /// <param name="lngChannel"></param>
        /// <returns></returns>
        public bool CheckChannelHasSignallingPreset(Itier objTier, int lngZone, int lngChannel)
        {
            // This reads the channel table, while CheckChannelHasANI reads the CIB channel table.
            IdbItem Chan = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL];
            int lngRecord = Chan.FindMatchBinary(new string[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[] { lngZone, lngChannel });
            // The check short-circuits: any one non-empty ANI, auto-ack or emergency sequence is
            // enough.
            return lngRecord != -1 && (!string.IsNullOrEmpty(Chan.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(lngRecord)) || !string.IsNullOrEmpty(Chan.Fields["DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"].get_ValueString(lngRecord)) || !string.IsNullOrEmpty(Chan.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(lngRecord)));
        }
        #endregion

        #region Channel Select Combo Manipulations

        /// <summary>
        /// Generates a list of channels in a given zone. Useful for generating a channel selection combo box.
        /// </summary>
        /// <param name="Provider"></param>
        /// <param name="lngZoneId"></param>
        /// <param name="xComboItems"></param>
        /// <param name="blnIncludeHiddenChannels"></param>
        public void GetChannelsInAZone(Iprovider Provider, int lngZoneId, List<string> xComboItems, bool blnIncludeHiddenChannels = true)
        {
            int i = 1;
            int lngReturned = 0;
            bool blnHiddenChannel = false;
            int lngCibRecord = 0;
            int lngChannelNumber = 0;
            // Reads the CIB index, which holds one record per zone and channel-number pair, rather
            // than the channel table itself.
            IdbField zoneFld = Provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK].Fields["DSDBM_CIB_ZONE_ID"];
            IdbField channelFld = Provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK].Fields["DSDBM_CIB_CHANNEL_NUMBER"];

            int lngMax = zoneFld.RecordCount;

            xComboItems.Clear();
            for (i = 1; i <= lngMax; i++)
            {
                if (zoneFld.get_ValueLong(i) == lngZoneId)
                {
                    if (!blnIncludeHiddenChannels)
                    {
                        lngCibRecord = i;
                        lngChannelNumber = channelFld.get_ValueLong(lngCibRecord);

                        // The channel record is looked up from the zone and channel number.
                        lngCibRecord = Provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL].FindMatchBinary(new string[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[] { lngZoneId, lngChannelNumber });
                        // A CIB channel record counts as hidden only when HiddenChannel equals
                        // exactly 1.
                        blnHiddenChannel = Provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL].Fields["HiddenChannel"].get_ValueLong(lngCibRecord) == 1;
                        if (!blnHiddenChannel)
                        {
                            xComboItems.Add(Convert.ToString(channelFld.get_ValueLong(i)));
                            lngReturned += 1;
                        }
                    }
                    else
                    {
                        xComboItems.Add(Convert.ToString(channelFld.get_ValueLong(i)));
                        lngReturned += 1;
                    }
                }
            }
            // Channel numbers are stored as strings, so they are sorted numerically; "10" then
            // comes after "9" and not after "1".
            CommonGlobals.SortStringsAsNumbers(xComboItems);
        }

        /// <summary>
        /// Convenience method that calls either GetChannelsInAZone or GetGroupsInAZone based on the type parameter given.
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="Provider"></param>
        /// <param name="lngZoneId"></param>
        /// <param name="eChannelType"></param>
        /// <param name="xComboItems"></param>
        /// <param name="blnIncludeHiddenChannels"></param>
        public void GetChannelsOrGroupsInZone(Itier objTier, Iprovider Provider, int lngZoneId, pscmgp_globalPresetsChannelType_t eChannelType, List<string> xComboItems, bool blnIncludeHiddenChannels = false)
        {
            // Channel types outside the three handled ones leave xComboItems unchanged and do not
            // clear it.
            switch (eChannelType)
            {
                case pscmgp_globalPresetsChannelType_t.cGlobalPresetsSingleChannel:
                case pscmgp_globalPresetsChannelType_t.cGlobalPresetsAllChannels:
                    this.GetChannelsInAZone(Provider, lngZoneId, xComboItems, blnIncludeHiddenChannels);
                    break;
                case pscmgp_globalPresetsChannelType_t.cGlobalPresetsSingleGroup:
                    this.GetGroupsInAZone(Provider, lngZoneId, xComboItems);
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Retrieves the minimum channel number that a given zone contains
        /// </summary>
        /// <param name="objTier">Current Tier object.</param>
        /// <param name="lngZoneId">Zone id to find minimum channel id for.</param>
        /// <returns>The lowest channel id in the zone.</returns>
        public int GetMinChanNrForZone(Itier objTier, int lngZoneId)
        {
            int i = 0;
            // Sentinel start value: if the zone has no channels, 1501 is returned rather than a
            // real channel number.
            int lngMin = 1501;
            int lngChanId = 0;
            IdbItem objChannel = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL];
            IdbField chanFld = objChannel.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"];
            IdbField zoneFld = objChannel.Fields["ZoneID"];

            for (i = 1; i <= objChannel.RecordCount; i++)
            {
                if (zoneFld.get_ValueLong(i) == lngZoneId)
                {
                    lngChanId = chanFld.get_ValueLong(i);
                    if (lngChanId < lngMin)
                    {
                        lngMin = lngChanId;
                    }
                }
            }
            return lngMin;
        }

        /// <summary>
        /// Generates a list of groups in a given zone. Useful for generating a channel selection combo box when a zone is not currently selected.
        /// </summary>
        /// <param name="Provider"></param>
        /// <param name="lngZoneId"></param>
        /// <param name="xComboItems"></param>
        /// <param name="blnExcludeInZoneGroups"></param>
        public void GetGroupsInAZone(Iprovider Provider, int lngZoneId, List<string> xComboItems, bool blnExcludeInZoneGroups = false)
        {
            int i = 0;
            int lngReturned = 0;
            bool blnItemMatch = false;
            var objGroupTx = Provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_GROUP];

            xComboItems.Clear();
            for (i = 1; i <= objGroupTx.RecordCount; i++)
            {
                if (objGroupTx.Fields["ZoneID"].get_ValueLong(i) == lngZoneId)
                {
                    blnItemMatch = true;
                    // Check if select singe group only, and the group is within zone..
                    if (blnExcludeInZoneGroups & objGroupTx.Fields["ScanType"].get_ValueLong(i) == (int)cpcvnw_selectiveGroupScanType_t.cSgScanType_WithinZone)
                    {
                        blnItemMatch = false;
                    }

                    if (blnItemMatch)
                    {
                        xComboItems.Add(Convert.ToString(objGroupTx.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(i)));
                        lngReturned += 1;
                    }
                }
            }
            CommonGlobals.SortStringsAsNumbers(xComboItems);
        }


        #endregion

        #region FCC Compliance

        /// <summary>
        /// Checks to ensure a TX frequency is within FCC compliance for this country
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="txFreq"></param>
        /// <param name="txPower"></param>
        /// <param name="chanRecNr"></param>
        /// <param name="isTdma"></param>
        /// <returns></returns>
        public bool CheckFccCompliancy(Itier tier, double txFreq, cpcmch_powerLevel_t txPower, int chanRecNr, bool isTdma)
        {
            // When FCC compliance is disabled, every frequency and power pair passes.
            if (TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabled(tier.CurrentProvider))
            {
                // The power check runs first and applies to both TDMA and non-TDMA channels.
                if (!TierSupport.gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(txFreq, txPower))
                {
                    string strMessageStr = TerminalSupportSoftwareResources.Properties.Resources.ThisFrequencyIsItinerantItinerantChannelPowerMustBeSetToVLowOrOff;
                    tier.Messenger.MsgBox(strMessageStr, MsgBoxStyle.Exclamation);
                    return false;
                }
                // The dedicated-emergency check applies only to non-TDMA channels on restricted
                // frequencies.
                if (!(isTdma))
                {
                    if (TierSupport.gobjLocalTier.Compliance.IsChannelFccRestricted(txFreq))
                    {
                        // Check if the restricted channel is being used as a dedicated emergency channel
                        int lngChannelID = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL].Fields["ChannelIdTracker"].get_ValueLong(chanRecNr);
                        if (TierSupport.gobjLocalTier.Networks.IsChanDedicatedEmHiPwr(tier, lngChannelID))
                        {
                            string strMessageStr = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedAsADedicatedEmergencyChannelDisableEmergencyTxOnHighPowerBeforeSettingToItiner;
                            tier.Messenger.MsgBox(strMessageStr, MsgBoxStyle.Information);
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Checks the current provider's conventional and TDMA channels to ensure they follow FCC restrictions.
        /// </summary>
        /// <param name="objTier"></param>
        /// <returns>True if no channels violate FCC, false otherwise.</returns>
        /// <remarks>
        /// - If FCC compliance is not enabled, then all channels pass implicitly.
        /// - If FCC compliance is enabled, then each channel's power setting is checked to be allowed on its frequency.
        /// </remarks>
        public bool IsChannelFccCompliant(Itier objTier)
        {
            // Despite its name, this variable holds the transmit frequency parsed from the UI
            // string.
            double dblChanId = 0;
            cpcmch_powerLevel_t enmPwrLvl;
            int i = 0;

            if (!TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabled(objTier.CurrentProvider))
            {
                return true;
            }

            Iprovider provider = objTier.CurrentProvider;

            // Conventional channels
            var conventionalItems = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL];
            for (i = 1; i <= conventionalItems.RecordCount; i++)
            {
                dblChanId = Convert.ToDouble(conventionalItems.Fields["ChannelTxFreqUI"].get_ValueString(i));
                enmPwrLvl = (cpcmch_powerLevel_t)conventionalItems.Fields["TxPower"].get_ValueLong(i);
                if (!TierSupport.gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(dblChanId, enmPwrLvl))
                {
                    // Stops at the first violating conventional channel, so only one message is
                    // shown and TDMA channels are not checked.
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMore_Tk0_ChannelsHasTxPowerSettingsThatViolateFccItinerantChannelRestrictions, MsgBoxStyle.Exclamation, new string[] { TerminalSupportSoftwareResources.Properties.Resources.Conventional });
                    return false;
                }
            }

            // TDMA channels
            var tdmaItems = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_TDMA_CHANNEL];

            // Only reached when every conventional channel passes.
            for (i = 1; i <= tdmaItems.RecordCount; i++)
            {
                dblChanId = Convert.ToDouble(tdmaItems.Fields["DSDBM_TDMA_CHANNEL_TX_FREQ_UI"].get_ValueString(i));
                enmPwrLvl = (cpcmch_powerLevel_t)tdmaItems.Fields["DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL"].get_ValueLong(i);
                if (!TierSupport.gobjLocalTier.Compliance.IsPowerAllowedOnFrequency(dblChanId, enmPwrLvl))
                {
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMore_Tk0_ChannelsHasTxPowerSettingsThatViolateFccItinerantChannelRestrictions, MsgBoxStyle.Exclamation, new string[] { TerminalSupportSoftwareResources.Properties.Resources.Tdma });
                    return false;
                }
            }
            return true;
        }
        #endregion
        #endregion

        #region Internal Methods

        #region Preset Utilities
        /// <summary>
        /// Updates a preset from the from a Channel Id field.
        /// </summary>
        /// <param name="provider">Provider (Radio instance) containing the presets</param>
        /// <param name="strChanIdFld">Name of Presets Channel Id Field </param>
        /// <param name="strZoneId">Name of Zone field to be updated</param>
        /// <param name="strChannelID">Name of Channel Number field to be updated</param>
        /// <param name="lngRecordNr"></param>
        /// <returns></returns>
        internal bool UpdateZoneIDandChannelNr(Iprovider provider, string strChanIdFld, string strZoneId, string strChannelID, int lngRecordNr)
        {
            int lngZone = 0;
            int lngChannelNr = 0;
            int lngRec = 0;

            // A channel id of zero or less means the preset points at no channel; it falls back to
            // the first CIB record.
            int lngChannelIdLong = provider.get_Field(strChanIdFld).get_ValueLong(lngRecordNr);

            if (lngChannelIdLong > 0)
            {
                IdbItem objItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CIB_CHANNEL];
                // FindLong returns a negative value when the id is absent; that case also triggers
                // the fallback below.
                lngRec = objItem.Fields["ChannelIDTracker"].FindLong(lngChannelIdLong, CVSearchDirection.searchForward);
                // These reads run before the lngRec < 0 check, so a missing id reads with a
                // negative record number and the values are then overwritten by the fallback.
                lngZone = objItem.Fields["ZoneID"].get_ValueLong(lngRec);
                lngChannelNr = objItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(lngRec);
            }

            // The non-short-circuit | is harmless here, since both operands are plain comparisons.
            if (lngChannelIdLong < 1 | lngRec < 0)
            {
                IdbItem objItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CONVENTIONAL_INFO_BANK];
                // The fallback uses CIB record 1, the lowest zone and channel pair, and assumes
                // the CIB has at least one record.
                lngZone = objItem.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(1);
                lngChannelNr = objItem.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(1);
                lngChannelIdLong = objItem.Fields["CibChannelID"].get_ValueLong(1);
            }

            //Update index values from the new channel id field.
            provider.get_Field(strZoneId).set_ValueLong(lngRecordNr, lngZone);
            // The channel id is written last so that the zone and channel-number index fields are
            // already in line with it.
            provider.get_Field(strChannelID).set_ValueLong(lngRecordNr, lngChannelNr);
            //Write the new Channel Id. 
            provider.get_Field(strChanIdFld).set_ValueLong(lngRecordNr, lngChannelIdLong);

            // Always returns true; failure is never reported.
            return true;
        }
        #endregion



        #region Generic Helpers
        public virtual void OnChannelProfileChanged(Iprovider provider, int recordNumber)
        {
            var dsdbm = provider.Torso().DSDBM_CHANNEL[recordNumber];

            // evaluate to see if power level needs to be set to Low power or below after a profile change
            if (dsdbm.DSDBM_CHANNEL_TX_POWER_LEVEL > cpcmch_powerLevel_t.cLowPower && TierSupport.gobjLocalTier.Compliance.IsBrazilComplianceRequiredForConventionalOrP25Channel(provider, recordNumber))
            {
                dsdbm.DSDBM_CHANNEL_TX_POWER_LEVEL = cpcmch_powerLevel_t.cLowPower;
            }
        }
        #endregion

        #endregion

    }
}
