using System;
using System.Collections.Generic;
using System.Dynamic;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using ComVectorLib1;
using TerminalSupportSoftwareResources.Properties;
using Garteno.CalibrationParametersReader;
using Garteno.DataSchema;
using Garteno.Utilities;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore;
using Microsoft.VisualBasic;

namespace Tiers.Tx9100
{
    public class Emergency : XpaCore.CommonTier.Emergency
    {
        private const int ChannelT9kItemId = 5;
        private const int CibItemId = 7;
        private const int NetworkItemId = 21;
        private const int HardwareItemId = 34;
        private const int EmergencyItemId = 53;
        private const int ApcoNetworkItemId = 200;
        private const int TrunkedNetworkItemId = 230;
        private const int SignallingSystemItemId = 1081;
        private const int ZoneChannelItemId = 1119;
        private const int ChannelItemId = 1123;

        #region Validations

        /// <summary>
        /// Validate if the emergency enabled option for the network is valid.
        /// </summary>
        /// <param name="tier">
        /// Tier executing the validation.
        /// </param>
        /// <param name="strUIID">
        /// Field being validated.
        /// </param>
        /// <param name="newValue">
        /// New value of the field.
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number (cannot be 0).
        /// </param>
        /// <returns>
        /// True to tell the Xpr to set the value it passed in, or false to stop the Xpr from 
        /// setting the value, back on the form.
        /// </returns>
        public bool ValidateEmergencyEnabled(Itier tier, string strUIID, dsdbm_enable_t newValue, int lngRecordNr)
        {
            int intCurrentNetworkRecNr = lngRecordNr;
            int lngNetworkID = 0;
            var provider = tier.CurrentProvider;

            if (newValue == dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
            {
                // We need all the network IDs, we go back to the emergency item from the network item, and this should be one-to-one
                lngNetworkID = (int)provider.Items[NetworkItemId].Fields["NetworkIDTracker"].get_ValueLong(lngRecordNr);

                // Obtain the record number of the network with the current network ID 
                int netRec = (int)provider.Items[EmergencyItemId].Fields["NetworkID"].FindLong(lngNetworkID);

                // Check EmergencyEnabled and network TxOnHighPower field
                if (provider.Items[EmergencyItemId].Fields["TxOnHighPower"].get_ValueLong(netRec) == 1)
                {
                    // Only a warning is shown; its result is ignored, so an itinerant channel in
                    // the profile never blocks enabling emergency.
                    DoesProfileContainItinerantChan(tier, lngRecordNr, true);
                }
            }
            else
            {
                // Find out if another emergency network uses a channel of this profile as its dedicated emergency channel.
                for (int otherRecNr = 1; otherRecNr <= provider.Items[NetworkItemId].RecordCount; otherRecNr++)
                {
                    // The current profile is skipped, so its own dedicated channel never blocks
                    // it; only other enabled networks with a dedicated channel are checked.
                    if (otherRecNr != intCurrentNetworkRecNr &&
                        provider.get_Field("EmergencyEnabled").get_ValueLong(otherRecNr) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled &&
                        provider.get_Field("EmChannelType").get_ValueLong(otherRecNr) == (int)pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Dedicated)
                    {
                        lngNetworkID = provider.get_Field("NetworkID").get_ValueLong(otherRecNr);
                        int zoneId = provider.Items[EmergencyItemId].Fields["DSDBM_53_ZONE_ID"].get_ValueLong(otherRecNr);
                        int channelNumber = provider.Items[EmergencyItemId].Fields["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(otherRecNr);
                        // The zone and channel number of the other network's dedicated channel are
                        // turned into a channel ID, which is then looked up in both channel items.
                        int channelId = TierSupport.gobjLocalTier.CibTable.FindCibRec(tier, zoneId, channelNumber, CVOptBase.optBaseOne);
                        bool channelInProfile = false;

                        // The T9k channel item is tried first and the general channel item only
                        // when that lookup fails or points at another network; either match means
                        // the channel belongs to this profile.
                        int channelRecNr = provider.Items[ChannelT9kItemId].FindRecNumOfId("ChannelIDTracker", channelId, CVOptBase.optBaseOne);
                        if (channelRecNr != -1 && TierSupport.gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(provider, provider.get_Field("ChannelNetworkID_t9k").get_ValueLong(channelRecNr)) == intCurrentNetworkRecNr)
                        {
                            channelInProfile = true;
                        }
                        else
                        {
                            channelRecNr = provider.Items[ChannelItemId].FindRecNumOfId("ChannelIDTracker", channelId, CVOptBase.optBaseOne);
                            if (channelRecNr != -1 && TierSupport.gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(provider, provider.get_Field("1123.ChannelNetworkIdUI").get_ValueLong(channelRecNr)) == intCurrentNetworkRecNr)
                            {
                                channelInProfile = true;
                            }
                        }

                        if (channelInProfile)
                        {
                            string strMessage = Resources.YouCanNotTurnOffEmergencyForThisChannelProfileBecauseItContainsChannel_WhichIsBeingUsedAsAnEmerg;
                            string channelLabel = TierSupport.gobjLocalTier.Channels.GetChannelLabelForMessage(tier.CurrentProvider, zoneId, channelNumber);
                            // The message gets the channel number, its label and the other
                            // network's ID as insert values, in that order.
                            tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation,
                                new string[] { channelNumber.ToString(), channelLabel, lngNetworkID.ToString() });
                            // Returning false leaves EmergencyEnabled unchanged and skips the
                            // dependent field updates below.
                            return false;
                        }
                    }
                }
            }

            // Update the dependent emergency fields
            EnableEmergencyFields(tier, strUIID, newValue, lngRecordNr);

            EnableEmergencyDedicatedChannelFields(tier, strUIID, newValue, lngRecordNr);

            EnableEmergencyCalloutFields(tier, strUIID, newValue, lngRecordNr);

            EnableEmergencyCyclingFields(tier, strUIID, newValue, lngRecordNr);

            return true;
        }

        /// <summary>
        /// Get the relationship between Emergency Zones, Emergency Channels and Emergency enabled Networks.
        /// </summary>
        /// <returns>
        /// Relationship between Emergency Zones, Emergency Channels and Emergency enabled Networks.
        /// </returns>
        public ForeignKeyRelationship GetEmergencyZoneRelationship()
        {
            return (GetEmergencyZoneChannelRelationship().GetParentRelationship());
        }

        /// <summary>
        /// Get the relationship between Emergency Channels <paramref name="provider"/> the
        /// Emergency aupported Networks at record <paramref name="recordNumber"/>.
        /// </summary>
        /// <param name="provider">Provider from which to obtain the information</param>
        /// <param name="recordNumber">Record number from which to obtain the information</param>
        /// <returns>
        /// Relationship between Emergency Channels and the Emergency aupported Networks 
        /// at record <paramref name="recordNumber"/> in <paramref name="provider"/>.
        /// </returns>
        public ForeignKeyRelationship GetEmergencyChannelRelationship(Iprovider provider, int recordNumber)
        {
            return (GetEmergencyZoneChannelRelationship().GetChildRelationship(provider, EmergencyItemId,
                "DSDBM_53_ZONE_ID", recordNumber)
                );
        }

        /// <summary>
        /// Obtain the relationship between Emergency Zones, Emergency Channels  and 
        /// Emergency-enabled Networks.
        /// Different TXs may reference different elements.
        /// </summary>
        /// <returns>Relationship between Emergency Zones, Emergency Channels and 
        /// Emergency supported Networks.</returns>
        private XpaCore.CommonTier.ForeignKeyRelationships.ZoneChannelForeignKeyRelationship GetEmergencyZoneChannelRelationship()
        {
            // A channel counts as a valid emergency parent only when its network maps to an
            // existing profile record, which must be 1 or higher, and that profile has emergency
            // enabled.
            Func<Iprovider, int, bool> parentItemIsValid = (providerParam, recordNumber) => {
                IdbItem channelsItem = providerParam.Items[ChannelItemId];
                int networkID = channelsItem.Fields["ChannelNetworkIdUI"].get_ValueLong(recordNumber);
                int providerNumber = TierSupport.gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(providerParam,
                                                                                                     networkID);
                if (providerNumber < 1) {
                    return (false);
                }
                return (IsEmergencyEnabled(providerParam, providerNumber));
            };

            return (new XpaCore.CommonTier.ForeignKeyRelationships.ZoneChannelForeignKeyRelationship(parentItemIsValid));
        }

        /// <summary>
        /// This validation limits emergency channel type selection options based on the network settings
        /// </summary>
        /// <param name="provider">Provider where changes occur</param>
        /// <param name="uiid">Name of the component whose value is changing</param>
        /// <param name="recordNumber">Record number in the item</param>
        /// <param name="comboItems">List of Comboitems</param>
        public void ModifyEmergencyComboItems(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            IdbItem item = provider.Items[EmergencyItemId];
            if (item.Fields["ChannelType"].get_ValueLong(recordNumber) ==
                (int) pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Itinerant) {
                // If emergency channel type is itinerant then remove the dedicated option.
                // The UI will always select the first one, see FormHelper.UpdateTheUIWithTheValues
                comboItems.Clear();
                string enumString =
                    item.Fields["ChannelType"].GetEnumString((int)pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Itinerant);
                comboItems.Add(Convert.ToString(item[uiid].get_ValueLong(recordNumber)), (string) enumString);
            }
        }

        /// <summary>
        /// This functions ensures that the dedicated channel is valid for the emergency channel type.
        /// </summary>
        /// <param name="tier">Tier from which this was called</param>
        /// <param name="strUIID">Should be set to "EmChannelType"</param>
        /// <param name="varValue">Emergency channel type</param>
        /// <param name="lngRecordNr">Record number to validate</param>
        /// <returns>
        /// True if the dedicated channel is valid for the emergency channel type.
        /// </returns>
        public bool ValidateEmergencyChannelType(Itier tier, string strUIID, object varValue, int lngRecordNr)
        {
            Iprovider provider = tier.CurrentProvider;
            int lngNetworkID = (int) provider.Items[NetworkItemId].Fields["NetworkIDTracker"].get_ValueLong(lngRecordNr);
            int netRec = (int) provider.Items[EmergencyItemId].Fields["NetworkID"].FindLong(lngNetworkID);
            var emergencyChannelType = (pscvem_emergencyChannelType_t) varValue;

            switch (emergencyChannelType) {
                // An itinerant channel with high-power transmit only warns, through
                // DoesProfileContainItinerantChan, and is never rejected.
                case pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Itinerant:
                    // Check EmergencyEnabled and network TxOnHighPower field
                    if (provider.Items[EmergencyItemId].Fields["TxOnHighPower"].get_ValueLong(netRec) ==
                        1) {
                        DoesProfileContainItinerantChan(tier, lngRecordNr, true);
                    }
                    break;
                case pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Dedicated:
                    Types.ForeignKeyRelationship emergencyParentChild = GetEmergencyZoneRelationship();
                    // Dedicated needs at least one emergency-enabled channel. The first zone and
                    // that zone's first channel are the candidates checked.
                    if (emergencyParentChild.GetItems(tier.CurrentProvider).Any())
                    {
                        var all = emergencyParentChild.GetItems(tier.CurrentProvider).First();
                        int zoneId = all.Key;
                        int channelId = GetEmergencyZoneChannelRelationship().GetChildRelationship(zoneId)
                            .GetItems(tier.CurrentProvider).First().Key;

                        // Is the dedicated channel valid?
                        if (!TierSupport.gobjLocalTier.ChannelProfile.IsDedicatedChannelValid(tier, zoneId, channelId, lngRecordNr, true))
                        {
                            return (false);
                        }
                    }
                    else
                    {
                        // No emergency channels that can be dedicated channels
                        string strMessage =
                            Resources
                                .YouCanNotSetChannelTypeToDedicatedBecauseThereIsNotAnyChannelsOnAnyNetworksWithEmergencyEnabled;
                        tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return (false);
                    }

                    // Check the callout setting is valid for the channel type
                    if (!TierSupport.gobjLocalTier.ChannelProfile.CheckEmCalloutSetting(tier,
                        strUIID, 0, 0, System.Convert.ToInt32(lngRecordNr), lngRecordNr))
                    {
                        return (false);
                    }


                    // Check the ANI setting is valid for the channel type
                    if (!TierSupport.gobjLocalTier.ChannelProfile.CheckANISetting(tier,
                        strUIID, 0, 0, System.Convert.ToInt32(lngRecordNr), lngRecordNr))
                    {
                        return (false);
                    }
                    break;
            }

            // Update the dedicated channel fields
            EnableEmergencyDedicatedChannelFields(tier, strUIID, varValue, lngRecordNr);

            return true;
        }

        /// <summary>
        /// This method validates the Emergency Channel and Zone fields.
        /// </summary>
        /// <param name="tier">Tier from which this method was called from</param>
        /// <param name="strUIID">The UIID of the emergency Channel and Zone field: 'DSDBM_53_CHANNEL_NUMBER', 'DSDBM_53_ZONE_ID'</param>
        /// <param name="value">The new value of the emergency channel or zone</param>
        /// <param name="recordNumber">The record number of the emergency item</param>
        /// <returns>True if the validation passes</returns>
        public bool ValidateEmergencyChannel(Itier tier, string strUIID, int value, int recordNumber)
        {
            int zoneId = 0;
            int channelNum = 0;
            bool updateSuccess = false;
            
            var emergencyItem = tier.CurrentProvider.Items[EmergencyItemId];

            // The old zone, channel and tracker are kept so that a failure at any later step
            // restores all three.
            int oldZoneId = emergencyItem.Fields["DSDBM_53_ZONE_ID"].get_ValueLong(recordNumber);
            int oldChannelId = emergencyItem.Fields["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
            int oldChannelIdTracker = emergencyItem.Fields["ChannelIDTracker"].get_ValueLong(recordNumber);

            // Get the zone to validate
            switch (strUIID)
            {
                case "DSDBM_53_ZONE_ID":
                    zoneId = value;
                    // Changing the zone picks that zone's first valid channel. First() throws if
                    // the zone has no emergency-valid channel.
                    channelNum = GetEmergencyZoneChannelRelationship().GetChildRelationship(zoneId)
                        .GetItems(tier.CurrentProvider).First().Key;

                    updateSuccess = TierSupport.gobjLocalTier.ChannelProfile.UpdateEmChannel(tier, zoneId, channelNum, recordNumber);
                    break;
                case "DSDBM_53_CHANNEL_NUMBER":
                    channelNum = value;
                    zoneId = emergencyItem.Fields["DSDBM_53_ZONE_ID"].get_ValueLong(recordNumber);

                    // Check that the zone is valid for the new channel that has been selected.
                    updateSuccess =
                        TierSupport.gobjLocalTier.Zones.UpdateChannelID(tier, strUIID, channelNum, recordNumber);
                    break;
            }

            // Each step runs only if the previous one succeeded: update, change handler, callout
            // check, then the tracker write.
            if (updateSuccess)
            {
                updateSuccess = TierSupport.gobjLocalTier.ChannelProfile.OnChangeEmChannel(tier, zoneId, channelNum, recordNumber);
            }

            // Revalidate the Callout settings.
            if (updateSuccess)
            {
                updateSuccess = TierSupport.gobjLocalTier.ChannelProfile.CheckEmCalloutSetting(tier,
                    strUIID, zoneId, channelNum, 0, recordNumber);
            }

            // Update the channel tracker field of the emergency item.
            if (updateSuccess)
            {
                // The tracker is written only after every check passes; otherwise the revert
                // branch restores the fields.
                SetChannelIDTracker(tier, recordNumber, channelNum, zoneId);
            }
            else
            {
                // Revert to the old values
                emergencyItem.Fields["DSDBM_53_ZONE_ID"].set_ValueLong(recordNumber, oldZoneId);
                emergencyItem.Fields["DSDBM_53_CHANNEL_NUMBER"].set_ValueLong(recordNumber, oldChannelId);
                emergencyItem.Fields["ChannelIDTracker"].set_ValueLong(recordNumber, oldChannelIdTracker);

            }
            return updateSuccess;
        }

        /// <summary>
        /// Validates CalloutType
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from
        /// </param>
        /// <param name="strUIID">
        /// This should be set to "EmCalloutType"
        /// </param>
        /// <param name="varValue">
        /// Callout type
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number to validate
        /// </param>
        /// <returns>
        /// True if this buffer is valid
        /// </returns>
        public virtual bool ValidateEmergencyCalloutType(Itier tier, string strUIID, object varValue,
            int lngRecordNr)
        {
            bool valid = true;
            string sMessage = string.Empty;
            int modulationType =
                    (int)tier.CurrentProvider.get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(lngRecordNr);
            switch ((pscvem_calloutCyclingOption_t)varValue)
            {
                case pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_Continuous:
                case pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_Phase:
                    var provider = tier.CurrentProvider;
                    var signalingType = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(lngRecordNr);

                    switch (signalingType)
                    {
                        case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_APCO25:
                        case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MPT1327:
                            break;

                        case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_DTMF:
                            // DTMF and MDC need an emergency sequence unless the modulation is
                            // APCO25 or FreeformDTMF. APCO25 and MPT1327 signalling are always
                            // accepted.
                            if (string.IsNullOrEmpty(TierSupport.gobjLocalTier.DTMF.GetEmergencySequence(tier, lngRecordNr))
                                && (modulationType != (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_APCO25 && 
                                modulationType != (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_FreeformDTMF))
                            {
                                sMessage = Resources.YouCanNotEnableEmergencyAniForThisChannelProfileBecauseAnEmergencySequenceHasNotBeenDefined;
                                tier.Messenger.MsgBox(sMessage, MsgBoxStyle.Exclamation);
                                valid = false;
                            }
                            break;

                        case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MDC:
                            if (string.IsNullOrEmpty(TierSupport.gobjLocalTier.MDC.GetEmergencySequence(tier, lngRecordNr)))
                            {
                                if (modulationType != (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_APCO25 &&
                                    modulationType != (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_FreeformDTMF)
                                {
                                    sMessage =
                                         Resources.YouCanNotEnableEmergencyAniForThisChannelProfileBecauseAnEmergencySequenceHasNotBeenDefined;
                                    tier.Messenger.MsgBox(sMessage, MsgBoxStyle.Exclamation);
                                    valid = false;
                                }
                            }
                            break;
                    }
                    break;

                case pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_None:
                    break;
            }

            if (valid)
            {
                // Make the Xpr change the emergency callout fields
                EnableEmergencyCalloutFields(tier, strUIID, varValue, lngRecordNr);
            }

            return (valid);
        }

        /// <summary>
        /// Validate if the emergency cycling type is valid.
        /// </summary>
        /// <param name="tier">
        /// Tier executing the validation.
        /// </param>
        /// <param name="strUIID">
        /// Field being validated.
        /// </param>
        /// <param name="varValue">
        /// New value of the field.
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number (cannot be 0).
        /// </param>
        /// <returns>
        /// False if emergency setting are not valid, true otherwise.
        /// </returns>
        public bool ValidateEmergencyCyclingType(Itier tier, string strUIID, object varValue, int lngRecordNr)
        {
            // Make the Xpr change the emergency cycling fields
            EnableEmergencyCyclingFields(tier, strUIID, varValue, lngRecordNr);

            return (true);
        }

        /// <summary>
        /// Validate if the ANI spread is valid for the networks settings
        /// </summary>
        /// <param name="tier">
        /// Tier executing the validation.
        /// </param>
        /// <param name="strUIID">
        /// Field being validated.
        /// </param>
        /// <param name="varValue">
        /// New value of the field.
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number (cannot be 0).
        /// </param>
        /// <returns>
        /// False if emergency setting are not valid, true otherwise.
        /// </returns>
        public bool ValidateEmCyclingANI(Itier tier, string strUIID, object varValue, int lngRecordNr)
        {
            var provider = tier.CurrentProvider;
            if ((dsdbm_enable_t)varValue == dsdbm_enable_t.DSDBM_ENABLE_T_Enabled) {
                var signalingType = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(lngRecordNr);
                switch (signalingType) {
                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_APCO25:
                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MPT1327:
                        break;

                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_DTMF:
                        if (string.IsNullOrEmpty(provider.get_Field("DTMFAniSequence8200").get_ValueString(lngRecordNr)))
                        {
                            string sMessage =
                                Resources.TheDtmfSignallingSystemForThisChannelProfileDoesNotHaveAnAniSequencePleaseEnterAnAniSequenceBeforeAc;
                            tier.Messenger.MsgBox(sMessage, MsgBoxStyle.Exclamation);
                            return (false);
                        }
                        break;

                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MDC:
                        if (string.IsNullOrEmpty(provider.get_Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(lngRecordNr)))
                        {
                            // A missing MDC ANI sequence rejects the change without showing a
                            // message.
                            return (false);
                        }
                        break;
                }
            }
            return (true);
        }

        #endregion

        #region Fields Behaviour

        /// <summary>
        /// This method makes the Emergency and its associated components visible and gives them the right values.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        /// <param name="uiid">
        /// Should be set to "EmergencyEnabled".
        /// </param>
        /// <param name="value">
        /// New value of the changed field.
        /// </param>
        /// <param name="recordNumber">
        /// Record number to validate.
        /// </param>
        public void EnableEmergencyFields(Itier tier, string uiid, dsdbm_enable_t value, int recordNumber)
        {
            Iprovider provider = tier.CurrentProvider;

            var blnEnabled = value == dsdbm_enable_t.DSDBM_ENABLE_T_Enabled;
            bool blnIsP25Conventional = TierSupport.gobjLocalTier.Emergency.
                IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(tier, recordNumber);

            // Set the value for the callout components
            IsCalloutEnabled(tier, uiid, value, recordNumber);

            // Only p25 conv nets can be edited
            if (!(blnEnabled & blnIsP25Conventional))
            {
                // Set Manual Response to false, as even if the user has asked for it to be enabled it will not carry-over to any of the other modulation modes
                provider.get_Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").set_ValueLong((int)recordNumber, 0);
            }

            if (!blnEnabled)
            {
                // Disable force emergency calls to clear comms if the network is not emergency-enabled.
                DisableForceEmergencyCallsToClearCommsIfRequired(tier.CurrentProvider, recordNumber, true);
            }
        }

        /// <summary>
        /// This method will make all the emergency callout fields visible and set their initial value.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        /// <param name="strUIID">
        /// The name of the field that changed.
        /// </param>
        /// <param name="varValue">
        /// The new value of the field.
        /// </param>
        /// <param name="lngRecordNr">
        /// The record number of the item.
        /// </param>
        /// <returns>
        /// True if the callout is valid.
        /// </returns>
        public virtual bool IsCalloutEnabled(Itier tier, string strUIID, object varValue, int lngRecordNr = 0)
        {
            bool enable = false;

            var provider = tier.CurrentProvider;

            // Get network record
            var networks = provider.Items[NetworkItemId];

            // Get signalling systems
            var signalingSystems = provider.Items[SignallingSystemItemId];

            // Get signalling system
            int signallingSystemFk = networks.Fields["NetworkSignallingID"].get_ValueLong(lngRecordNr);

            // The stored values are loaded first and then overridden by the value being changed,
            // because the field is not yet written during validation.
            bool emergencyEnabled = provider.get_Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled;
            var signallingType = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(lngRecordNr);
            var modulationType = (cpapcv_networkModulationType_t)provider.get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(lngRecordNr);
            var apcoDualModeTalkback = (dsdbm_apcoTalkback_t)provider.get_Field("DSDBM_APCO_DUAL_TX_MODE").get_ValueLong(lngRecordNr);


            // The UIID comparison ignores case, so callers may pass it in any case.
            switch (strUIID.ToUpperInvariant())
            {
                case "EMERGENCYENABLED":
                    emergencyEnabled = ((dsdbm_enable_t) varValue == dsdbm_enable_t.DSDBM_ENABLE_T_Enabled);
                    break;

                case "SIGNALLINGTYPE":
                    signallingType = (cpcvnw_networkType_t) varValue;
                    break;

                case "DSDBM_NETWORK_MODULATION_TYPE":
                    modulationType = (cpapcv_networkModulationType_t) varValue;
                    break;

                case "DSDBM_APCO_DUAL_TX_MODE":
                    apcoDualModeTalkback = (dsdbm_apcoTalkback_t) varValue;
                    break;
            }

            switch (modulationType)
            {
                case cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Analog:
                    if (emergencyEnabled)
                    {
                        switch (signallingType)
                        {
                            case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_DTMF:
                                enable =
                                    !string.IsNullOrEmpty(TierSupport.gobjLocalTier.DTMF.GetEmergencySequence(tier, lngRecordNr));
                                break;

                            case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MDC:
                                // Check the MDC Emergency Sequence contains something
                                enable =
                                    !string.IsNullOrEmpty(TierSupport.gobjLocalTier.MDC.GetEmergencySequence(tier, lngRecordNr));
                                break;

                            // MPT1327 callout needs at least one signalling system record that
                            // references this network's signalling system as its free-form system.
                            case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MPT1327:
                                // Check that the current network has some free form signalling.
                                enable = signalingSystems.CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", signallingSystemFk) > 0;
                                break;

                            default:
                                // No Valid Signalling System
                                enable = false;
                                break;
                        }
                    }
                    break;

                // In dual mode a digital transmitter enables callout whenever emergency is
                // enabled, while an analog transmitter follows the analog signalling rules. Any
                // other talkback value leaves callout disabled.
                case cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Dual:
                    switch (apcoDualModeTalkback)
                    {
                        case dsdbm_apcoTalkback_t.DSDBM_APCO_TALK_BACK_TX_ANALOG:
                            if (emergencyEnabled)
                            {
                                switch (signallingType)
                                {
                                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_DTMF:
                                        enable =
                                            !string.IsNullOrEmpty(TierSupport.gobjLocalTier.DTMF.GetEmergencySequence(tier, lngRecordNr));
                                        break;

                                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MDC:
                                        enable =
                                            !string.IsNullOrEmpty(TierSupport.gobjLocalTier.MDC.GetEmergencySequence(tier, lngRecordNr));
                                        break;

                                    case cpcvnw_networkType_t.CPCVNW_NETWORKTYPE_MPT1327:
                                        // Check that the current network has some free form signalling.
                                        enable = signalingSystems.CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", signallingSystemFk) > 0;
                                        break;

                                    default:
                                        // No Valid Signalling System
                                        enable = false;
                                        break;
                                }
                            }
                            break;

                        case dsdbm_apcoTalkback_t.DSDBM_APCO_TALK_BACK_TX_DIGITAL:
                            enable = emergencyEnabled;
                            break;
                    }
                    break;

                case cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_APCO25:
                case cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_FreeformDTMF:
                case cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_APCO25Repeater:
                    enable = emergencyEnabled;
                    break;
            }

            // Don't enable callout fields if the network is not emergency enabled
            if (!enable)
            {
                // Set to revert to its default value when the Emergency Enabled check box is unchecked.
                (tier.CurrentProvider).get_Field("EmCalloutType").set_ValueLong(lngRecordNr, (int)pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_None);
            }

            return (enable);
        }


        /// <summary>
        /// This method will make all the Emergency dedicated channel fields visible and set their initial value.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        /// <param name="strUIID">
        /// Should be set to "EmergencyEnabled" or "EmChannelType".
        /// </param>
        /// <param name="varValue">
        /// New value of the changed field.
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number to validate.
        /// </param>
        public void EnableEmergencyDedicatedChannelFields(Itier tier, string strUIID, object varValue, int lngRecordNr)
        {
            var provider = tier.CurrentProvider;
            bool emergencyEnabled = provider.get_Field("EmergencyEnabled").get_ValueLong(lngRecordNr) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled;
            var emergencyChannelType =
                (pscvem_emergencyChannelType_t)provider.get_Field("EmChannelType").get_ValueLong(lngRecordNr);


            switch (strUIID.ToUpperInvariant())
            {
                case "EMERGENCYENABLED":
                    emergencyEnabled = (dsdbm_enable_t)varValue == dsdbm_enable_t.DSDBM_ENABLE_T_Enabled;
                    break;

                case "EMCHANNELTYPE":
                    emergencyChannelType = (pscvem_emergencyChannelType_t)varValue;
                    break;
            }

            // Disabling emergency resets the channel type to itinerant, but the local variable
            // keeps the old type; the visibility test still gives false because emergency is off.
            if (!emergencyEnabled)
            {
                // Set to the default value when the Emergency Enabled check box is unchecked.
                tier.CurrentProvider.get_Field("EmChannelType").set_ValueLong(lngRecordNr, (int)pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Itinerant);
            }
            // Dedicated dropdown is only enabled if emergency enabled.
            bool emergencyDedicatedVisible = emergencyEnabled && emergencyChannelType ==
                                             pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Dedicated;
            if (emergencyDedicatedVisible) {
                ResetEmergencyZoneAndChannelFields(tier, lngRecordNr);
            }
        }

        /// <summary>
        /// Sets the emergency zone and channel to the first emergency-valid channel, or else to the
        /// lowest channel of the first zone record, and then refreshes the tracker. It does nothing
        /// when no zone channels exist.
        /// </summary>
        public void ResetEmergencyZoneAndChannelFields(Itier tier, int recordNumber)
        {
            IdbItem channelsItem = tier.CurrentProvider.Items[ZoneChannelItemId];

            // Check if global channels exist
            if (channelsItem.RecordCount == 0) {
                return;
            }

            // Retrieve the Emergency Channel and Zone
            int zoneId = 0;
            int channelNumber = 0;

            var emergencyParentChild = GetEmergencyZoneRelationship();

            if (emergencyParentChild.GetItems(tier.CurrentProvider).Any())
            {
                // If there is at least one emergency supporting channel, assign that one to the
                // emergency item
                var firstValidItem = emergencyParentChild.GetItems(tier.CurrentProvider).First();
                zoneId = firstValidItem.Key;
                channelNumber = GetEmergencyZoneChannelRelationship().GetChildRelationship(zoneId)
                    .GetItems(tier.CurrentProvider).First().Key;
            }
            else
            {
                // Use the lowest record
                zoneId = channelsItem.Fields["ZoneId"].get_ValueLong(1);
                channelNumber = TierSupport.gobjLocalTier.Channels.GetMinChannelNumberForZone(tier, zoneId);
            }

            (tier.CurrentProvider).get_Field("DSDBM_53_ZONE_ID").set_ValueLong(recordNumber,
                zoneId);
            (tier.CurrentProvider).get_Field("DSDBM_53_CHANNEL_NUMBER").set_ValueLong(recordNumber,
                channelNumber);

            SetChannelIDTracker(tier, recordNumber, channelNumber, zoneId);
        }

        /// <summary>
        /// Post-delete processing.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        public void OnZonePostDeleteProcessing(Itier tier)
        {
            OnChannelPostDeleteProcessing(tier);
        }

        /// <summary>
        /// Post-delete Emergency Channel processing.  Assigns a channel that still exists to the
        /// emergency items.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        public void OnChannelPostDeleteProcessing(Itier tier)
        {
            // Find all channels that still exist
            IdbItem emergencyItem = tier.CurrentProvider.Items[EmergencyItemId];
            IdbItem channelsItem = tier.CurrentProvider.Items[CibItemId];

            // This is a lazy query, so the channel item is read again for each emergency record,
            // and pairs are compared by value through Tuple equality.
            var validChannels = channelsItem.RecordNumbers.Select(
                (int channelRecord) => new Tuple<int, int>(channelsItem.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(channelRecord),
                           channelsItem.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(channelRecord)));

            foreach (int emergencyRecNr in emergencyItem.RecordNumbers)
            {
                int currZoneId =
                    (tier.CurrentProvider).get_Field("DSDBM_53_ZONE_ID").get_ValueLong(emergencyRecNr);
                int currChannelId =
                    (tier.CurrentProvider).get_Field("DSDBM_53_CHANNEL_NUMBER").get_ValueLong(emergencyRecNr);
                // Only emergency records whose zone and channel pair no longer exists are
                // reassigned; valid selections are kept.
                if (!validChannels.Contains(new Tuple<int, int>(currZoneId, currChannelId)))
                {
                    // Need to reset the zone and channel.
                    ResetEmergencyZoneAndChannelFields(tier, emergencyRecNr);
                }
            }
        }

        /// <summary>
        /// Sets the Channel ID tracker for the passed in emergency record to the ID of the 
        /// passed in channel.
        /// </summary>
        /// <param name="tier">The tier the emergency item is coming from</param>
        /// <param name="lngEmergencyRecordNr">The emergency record number</param>
        /// <param name="lngChannelNr">The chanel id</param>
        /// <param name="lngZoneId">The zone id</param>
        private void SetChannelIDTracker(Itier tier, int lngEmergencyRecordNr, int lngChannelNr, int lngZoneId)
        {
            // Get the channel ID
            var provider = tier.CurrentProvider;

            IdbItem channelsItem = provider.Items[ChannelItemId];
            // The channel is found by exact channel number and zone. The returned record number is
            // used without a check, so a missing match passes whatever FindMatch returns straight
            // into the read.
            int recordNumber = channelsItem.FindMatch(new[] { "DSDBM_CHANNEL_CHANNEL_NUMBER", "ZoneID" },
                new object[] { lngChannelNr, lngZoneId
                }, MatchType.Exact);
            int channelIDTracker = provider.Items[ChannelItemId].Fields["ChannelIdTracker"].get_ValueLong(recordNumber);
            
            // Set the channel ID in the channel tracker field.
            provider.Items[EmergencyItemId].Fields["ChannelIdTracker"].set_ValueLong(lngEmergencyRecordNr,
                channelIDTracker);
        }

        /// <summary>
        /// This method will make all the Emergency callout fields visible and set their initial value.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        /// <param name="strUIID">
        /// The name of the field that changed.
        /// </param>
        /// <param name="varValue">
        /// New value of the changed field.
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number to validate.
        /// </param>
        public void EnableEmergencyCalloutFields(Itier tier, string strUIID, object varValue, int lngRecordNr)
        {
            IsCalloutEnabled(tier, strUIID, varValue, lngRecordNr);
        }

        /// <summary>
        /// This method resets the emergency cycling fields when emergency is disabled.
        /// </summary>
        /// <param name="tier">
        /// Tier from which this was called from.
        /// </param>
        /// <param name="strUIID">
        /// The name of the field that changed.
        /// </param>
        /// <param name="varValue">
        /// New value of the changed field.
        /// </param>
        /// <param name="lngRecordNr">
        /// Record number to validate.
        /// </param>
        public void EnableEmergencyCyclingFields(Itier tier, string strUIID, object varValue, int lngRecordNr)
        {
            var provider = tier.CurrentProvider;
            // The cycling ANI and cancel-on-PTT settings are cleared only when the changed field
            // is EmergencyEnabled and its new value is not Enabled.
            if (CommonGlobals.EqualsIgnoreCaseInvariant(strUIID, "EMERGENCYENABLED") &&
                (dsdbm_enable_t)varValue != dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
            {
                provider.get_Field("EmCyclingANI").set_ValueLong(lngRecordNr, 0);
                provider.get_Field("DSDBM_EMERG_CYCLING_CANCEL_ON_PTT").set_ValueLong(lngRecordNr, 0);
            }
        }

        /// <summary>
        /// Validates the emergency settings of a network.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="recordNumber">Network record number, or 0 for the current network</param>
        /// <returns>True if the emergency settings are valid</returns>
        public bool ValidateEmergencyForm(Itier tier, int recordNumber = 0)
        {
            var provider = tier.CurrentProvider;
            // A record number of 0 means the current network, read from record 1 of
            // CurrentNetworkNr.
            int networkRecNr = recordNumber == 0 ? provider.get_Field("CurrentNetworkNr").get_ValueLong(1) : recordNumber;
            IdbItem networks = tier.CurrentProvider.Items[NetworkItemId];
            IdbItem trunkedNetworks = tier.CurrentProvider.Items[TrunkedNetworkItemId];
            IdbItem emergencyItem = tier.CurrentProvider.Items[EmergencyItemId];

            if (networks["EmergencyEnabled"].get_ValueLong(networkRecNr) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
            {
                // When emergency is enabled with no cycling, or with cycling disabled, a callout
                // or a Repeat post-emergency action is required. Trunked profiles may instead use
                // a unit dial string that starts with "*".
                if (emergencyItem["CyclingType"].get_ValueLong(networkRecNr) == (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_EMERGENCYONLY ||
                    emergencyItem.Fields.Exists("DSDBM_EMERGENCY_CYCLING_ENABLED") &&
                    emergencyItem["DSDBM_EMERGENCY_CYCLING_ENABLED"].get_ValueLong(networkRecNr) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Disabled)
                {
                    if (emergencyItem["CalloutType"].get_ValueLong(networkRecNr) == (int)pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_None &&
                        emergencyItem["DSDBM_EMERG_POST_EMERG_ACTION"].get_ValueLong(networkRecNr) != (int)dsdbm_emergAPCO_TACT_t.DSDBM_EMERG_APCO_TACT_Repeat)
                    {
                        // Non-trunked profiles, and schemas without a dial-string field, fail here
                        // before the dial string is read.
                        if (!trunkedNetworks.Fields.Exists("DSDBM_EMERGENCY_DIAL_STRING") ||
                            !TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, networkRecNr))
                        {
                            tier.Messenger.MsgBox(Resources.ACalloutAndorCyclingPhaseMustBeSpecifiedWhenTheEmergencyEnabledCheckBoxIsSelectedSelectContinuousOrF, MsgBoxStyle.Exclamation);
                            return false;
                        }

                        // A "*" dial string is accepted here; the dedicated channel check below still applies.
                        if (!trunkedNetworks["DSDBM_EMERGENCY_DIAL_STRING"].get_ValueString(networkRecNr).StartsWith("*"))
                        {
                            tier.Messenger.MsgBox(Resources.ACalloutAndorCyclingPhaseOrUnitDialStringOrPstnDialStringMustBeSpecifiedToBeValid, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }

            // A channel number of -1 marks an unset dedicated channel.
            if (emergencyItem["ChannelType"].get_ValueLong(networkRecNr) == (int)pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Dedicated &&
                emergencyItem["DSDBM_53_CHANNEL_NUMBER"].get_ValueLong(networkRecNr) == -1)
            {
                tier.Messenger.MsgBox(Resources.YouMustSpecifyAChannelWhenTheChannelTypeIsSetToDedicated, MsgBoxStyle.Exclamation);
                return false;
            }

            // A non-None callout type is revalidated by ValidateEmergencyCalloutType, which can
            // show messages and update the callout fields.
            if (emergencyItem["CalloutType"].get_ValueLong(networkRecNr) != (int)pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_None)
            {
                int calloutType = emergencyItem["CalloutType"].get_ValueLong(networkRecNr);
                return ValidateEmergencyCalloutType(tier, "EmCalloutType", calloutType, networkRecNr);
            }

            return true;
        }

        /// <summary>
        /// Validates the emergency settings of all networks.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <returns>True if the emergency settings of all networks are valid</returns>
        public bool FinalValidateEmergency(Itier tier)
        {
            // Network records run from 1, and validation stops at the first failing network, so at
            // most one message is shown.
            for (int networkRecNr = 1; networkRecNr <= tier.CurrentProvider.Items[NetworkItemId].RecordCount; networkRecNr++)
            {
                if (!ValidateEmergencyForm(tier, networkRecNr))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Asks the user to disable manual response when it is selected.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="recordNumber">Network record number</param>
        /// <returns>False if the user chose to keep manual response</returns>
        public bool DisableManualResponse(Itier tier, int recordNumber)
        {
            var provider = tier.CurrentProvider;
            if (provider.get_Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").get_ValueLong(recordNumber) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
            {
                string strMessage = Resources.EmergencyManualResponseIsSelectedAndIsOnlySupportedOnP25ConvOrDualWithDigitalTxsPressYesToDisable;
                if (tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }

                provider.get_Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").set_ValueLong(recordNumber, 0);
                // Turning off manual response also returns the cycling type to its default,
                // because manual response sets it to emergency-only.
                provider.get_Field("EmCyclingType").set_ValueLong(recordNumber, provider.get_Field("EmCyclingType").DefaultValueLong);
            }
            return true;
        }

        /// <summary>
        /// Turns off TxOnHighPower for all emergency records when the 110W booster is enabled.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        public void On110WBoosterEnabled(Itier tier)
        {
            IdbItem emergencyItem = tier.CurrentProvider.Items[EmergencyItemId];
            for (int recordNum = 1; recordNum <= emergencyItem.RecordCount; recordNum++)
            {
                emergencyItem.Fields["TxOnHighPower"].set_ValueLong(recordNum, 0);
            }
        }

        /// <summary>
        /// Validates the TxOnHighPower setting of an emergency network.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="lngValue">New value of the field</param>
        /// <param name="lngRecordNr">Network record number</param>
        /// <returns>True if the setting is valid</returns>
        public bool ValidateTxOnHighPower(Itier tier, int lngValue, int lngRecordNr)
        {
            // Regional compliance is checked first and can reject the change even when emergency
            // is disabled.
            if (!TierSupport.gobjLocalTier.Compliance.ValidateEmergencyTxOnHighPowerForBrazil(tier, (dsdbm_enable_t)lngValue, lngRecordNr))
            {
                return false;
            }

            // When emergency is disabled, any value is accepted without the itinerant checks.
            if (tier.CurrentProvider.Items[NetworkItemId].Fields["EmergencyEnabled"].get_ValueLong(lngRecordNr) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Disabled)
            {
                return true;
            }

            var provider = tier.CurrentProvider;
            IdbItem channelsItem = provider.Items[ChannelItemId];

            if (lngValue == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
            {
                // For a dedicated channel, a frequency-restricted transmit frequency blocks high
                // power. For an itinerant channel only a warning is shown.
                if (provider.Items[EmergencyItemId].Fields["ChannelType"].get_ValueLong(lngRecordNr) ==
                    (int)pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Dedicated)
                {
                    int channelIdTracker = provider.Items[EmergencyItemId].Fields["ChannelIDTracker"].get_ValueLong(lngRecordNr);
                    int channelRecNr = channelsItem.Fields["ChannelIDTracker"].FindLong(channelIdTracker);
                    if (TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabledAndFrequencyRestricted(tier.CurrentProvider,
                        CommonGlobals.CDblLocal(channelsItem.Fields["ChannelTxFreqUI"].get_ValueString(channelRecNr))))
                    {
                        string strMessage = Resources.TxOnHighPowerCannotBeEnabledBecauseTheDedicatedChannelIsAnItinerantChannel;
                        tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information);
                        return false;
                    }
                }
                else
                {
                    DoesProfileContainItinerantChan(tier, lngRecordNr, true);
                }
            }
            return true;
        }

        /// <summary>
        /// Checks whether the channel profile contains an itinerant channel.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="lngChanProfileRdNr">Channel profile record number</param>
        /// <param name="blnWarnUser">True to show a warning when an itinerant channel is found</param>
        /// <returns>True if the profile contains an itinerant channel</returns>
        public bool DoesProfileContainItinerantChan(Itier tier, int lngChanProfileRdNr, bool blnWarnUser)
        {
            int[] channelRecords = null;
            var provider = tier.CurrentProvider;
            IdbItem channelsItem = provider.Items[ChannelItemId];
            // The record number is treated as an emergency record and mapped to its network ID;
            // all channels on that network are then checked.
            int networkId = provider.Items[EmergencyItemId].Fields["NetworkID"].get_ValueLong(lngChanProfileRdNr);

            if (provider.Items[ChannelItemId].Fields["ChannelNetworkIdUI"].FindMatchesLong(networkId, ref channelRecords))
            {
                foreach (int channelRecNr in channelRecords)
                {
                    if (TierSupport.gobjLocalTier.Compliance.IsFccComplianceEnabledAndFrequencyRestricted(tier.CurrentProvider,
                        CommonGlobals.CDblLocal(channelsItem.Fields["ChannelTxFreqUI"].get_ValueString(channelRecNr))))
                    {
                        if (blnWarnUser)
                        {
                            string strMessage = Resources.ThisChannelProfileContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelI;
                            tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information);
                        }
                        // Returns at the first restricted channel, so at most one warning is
                        // shown.
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Clears the impolite emergency setting on networks with an analog transmitter.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <returns>Always true</returns>
        public bool FinalValidatePriorityCall(Itier tier)
        {
            IdbItem apcoNetworks = tier.CurrentProvider.Items[ApcoNetworkItemId];
            // Impolite emergency is cleared on every APCO network that transmits in analog, either
            // analog modulation or dual mode with an analog transmitter.
            for (int recordNum = 1; recordNum <= apcoNetworks.RecordCount; recordNum++)
            {
                if (apcoNetworks.Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNum) == (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Analog ||
                    apcoNetworks.Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNum) == (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Dual &&
                    apcoNetworks.Fields["DSDBM_APCO_DUAL_TX_MODE"].get_ValueLong(recordNum) == (int)dsdbm_apcoTalkback_t.DSDBM_APCO_TALK_BACK_TX_ANALOG)
                {
                    apcoNetworks.Fields["DSDBM_APCO_EMERG_IMPOLITE"].set_ValueLong(recordNum, 0);
                }
            }
            return true;
        }

        /// <summary>
        /// Checks whether the network is P25 conventional, P25 repeater or dual mode with a digital transmitter.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="lngCurrentNetworkRecordNumber">Network record number</param>
        /// <returns>True if the network matches</returns>
        public virtual bool IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(Itier tier, int lngCurrentNetworkRecordNumber)
        {
            var provider = tier.CurrentProvider;
            int modulationType = provider.get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(lngCurrentNetworkRecordNumber);
            int dualTxMode = provider.get_Field("DSDBM_APCO_DUAL_TX_MODE").get_ValueLong(lngCurrentNetworkRecordNumber);

            switch (modulationType)
            {
                case (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_APCO25:
                case (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_APCO25Repeater:
                    break;

                default:
                    // Any modulation other than APCO25 or APCO25 repeater qualifies only when it
                    // is dual mode with a digital transmitter.
                    if (modulationType != (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Dual ||
                        dualTxMode != (int)dsdbm_apcoTalkback_t.DSDBM_APCO_TALK_BACK_TX_DIGITAL)
                    {
                        return false;
                    }
                    break;
            }
            return true;
        }

        /// <summary>
        /// Checks whether the network transmits in analog.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="lngCurrentNetworkRecordNumber">Network record number</param>
        /// <returns>True if the network has an analog transmitter</returns>
        public bool IsAnalogTx(Itier tier, int lngCurrentNetworkRecordNumber)
        {
            var provider = tier.CurrentProvider;
            int modulationType = provider.get_Field("DSDBM_NETWORK_MODULATION_TYPE").get_ValueLong(lngCurrentNetworkRecordNumber);
            int dualTxMode = provider.get_Field("DSDBM_APCO_DUAL_TX_MODE").get_ValueLong(lngCurrentNetworkRecordNumber);

            if (modulationType == (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Analog ||
                modulationType == (int)cpapcv_networkModulationType_t.CPAPCV_NETWORKMODULATIONTYPE_Dual &&
                dualTxMode == (int)dsdbm_apcoTalkback_t.DSDBM_APCO_TALK_BACK_TX_ANALOG)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Validates that priority calling is not turned off while manual response is selected.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="priorityCallingValue">New priority calling value</param>
        /// <param name="lngRecordNumber">Network record number</param>
        /// <returns>True if the setting is valid</returns>
        public bool ValidateEmergencyPriorityCalling(Itier tier, dsdbm_enable_t priorityCallingValue, int lngRecordNumber)
        {
            var provider = tier.CurrentProvider;
            if (priorityCallingValue == dsdbm_enable_t.DSDBM_ENABLE_T_Disabled &&
                provider.get_Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").get_ValueLong(lngRecordNumber) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
            {
                string strMessage = Resources.UnableToUnselectEnablePriorityCallingAsManualResponseIsSelected;
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Counts the networks that are emergency enabled.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <returns>Number of emergency enabled networks</returns>
        public int NumberOfNetworksEmergencyEnabled(Itier tier)
        {
            int count = 0;
            var provider = tier.CurrentProvider;
            for (int recordNum = 1; recordNum <= provider.Items[NetworkItemId].RecordCount; recordNum++)
            {
                if (provider.get_Field("EmergencyEnabled").get_ValueLong(recordNum) == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
                {
                    count++;
                }
            }
            return count;
        }

        /// <summary>
        /// Validates that no network with manual response uses an unsupported GPS reporting format.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="channelProfile">Channel profile used to read the GPS reporting format</param>
        /// <returns>True if the settings are valid</returns>
        public bool FinalValidateManualResponse(Itier tier, ChannelProfile channelProfile)
        {
            IdbItem networks = tier.CurrentProvider.Items[NetworkItemId];
            // Networks with manual response selected and a proprietary GPS reporting format are
            // invalid; one message covers all of them.
            var invalidNetworks = networks.RecordNumbers.Where(
                (int networkRecord) => IsManualResponseCheckboxChecked(tier.CurrentProvider, networkRecord) &&
                    channelProfile.GetGpsReportingFormat(tier.CurrentProvider, networkRecord) == locrep_gpsReportingFormat_t.LOCREP_GPSREPORTINGFORMAT_Proprietary);

            if (invalidNetworks.Any())
            {
                tier.Messenger.MsgBox(Resources.ManualResponseRequiresThatGpsReportingFormatIsP25Nmea, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Validates a change of the manual response setting.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="newState">New manual response value</param>
        /// <param name="recordNumber">Network record number</param>
        /// <returns>True if the change is valid</returns>
        public virtual bool OnChangeStateManualResponse(Itier tier, dsdbm_enable_t newState, int recordNumber)
        {
            // Only enabling is checked; turning manual response off is always accepted.
            if (newState == dsdbm_enable_t.DSDBM_ENABLE_T_Enabled &&
                TierSupport.gobjLocalTier.ChannelProfile.GetGpsReportingFormat(tier.CurrentProvider, recordNumber) == locrep_gpsReportingFormat_t.LOCREP_GPSREPORTINGFORMAT_Proprietary)
            {
                string strMessage = Resources.ManualResponseRequiresThatGpsReportingFormatIsP25Nmea;
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Updates the dependent emergency settings after manual response has been validated.
        /// </summary>
        /// <param name="tier">Tier from which this was called from</param>
        /// <param name="recordNumber">Network record number</param>
        public virtual void OnManualResponseValidated(Itier tier, int recordNumber)
        {
            int manualResponse = tier.CurrentProvider.Items[NetworkItemId].Fields["DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"].get_ValueLong(recordNumber);
            bool manualResponseEnabled = manualResponse == (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled;

            // Covert mic fitted is reset in both the head and torso partitions, so both stay
            // consistent whenever manual response changes.
            tier.CurrentProvider.HeadPartition.Items[HardwareItemId].Fields["CovertMicFitted"].ResetToDefault(1);
            tier.CurrentProvider.TorsoPartition.Items[HardwareItemId].Fields["CovertMicFitted"].ResetToDefault(1);

            var provider = tier.CurrentProvider;
            IdbField impoliteField = provider.Items[ApcoNetworkItemId].Fields["DSDBM_APCO_EMERG_IMPOLITE"];
            // Manual response forces impolite emergency on, and turning it off returns the field
            // to its default.
            impoliteField.set_ValueLong(recordNumber, manualResponseEnabled ? 1 : impoliteField.DefaultValueLong);

            IdbItem emergencyItem = provider.Items[EmergencyItemId];
            // The channel type always becomes itinerant here, whether manual response was turned
            // on or off.
            emergencyItem.Fields["ChannelType"].set_ValueLong(recordNumber, (int)pscvem_emergencyChannelType_t.PSCVEM_EMERGENCYCHANNELTYPE_Itinerant);
            emergencyItem.Fields["CalloutType"].set_ValueLong(recordNumber, manualResponseEnabled
                ? (int)pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_Continuous
                : (int)pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_None);
            // The callout number of the record being validated is reset.
            emergencyItem.Fields["CalloutNumber"].ResetToDefault(recordNumber);

            IdbField repeatIntervalField = emergencyItem.Fields["CalloutRepeatInterval"];
            // With manual response on, the repeat interval is forced to 10000; otherwise it
            // returns to the field default.
            repeatIntervalField.set_ValueLong(recordNumber, manualResponseEnabled ? 10000 : repeatIntervalField.DefaultValueLong);
            emergencyItem.Fields["StealthFalsePowerdown"].set_ValueLong(recordNumber, 0);

            IdbField cyclingTypeField = emergencyItem.Fields["CyclingType"];
            cyclingTypeField.set_ValueLong(recordNumber, manualResponseEnabled
                ? (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_EMERGENCYONLY
                : cyclingTypeField.DefaultValueLong);
            // The cycling UIID is passed, not "EmergencyEnabled", so EnableEmergencyCyclingFields
            // clears nothing; the call only follows the cycling-field update path.
            EnableEmergencyCyclingFields(tier, "EMCYCLINGTYPE", cyclingTypeField.get_ValueLong(recordNumber), recordNumber);
        }

        /// <summary>
        /// Checks whether manual response is selected for the network.
        /// </summary>
        /// <param name="provider">Provider from which to obtain the information</param>
        /// <param name="recordNumber">Network record number</param>
        /// <returns>True if manual response is selected</returns>
        public virtual bool IsManualResponseCheckboxChecked(Iprovider provider, int recordNumber)
        {
            return provider.Items[NetworkItemId].Fields["DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"].get_ValueLong(recordNumber) ==
                   (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled;
        }

        /// <summary>
        /// This method copies the cycling settings into callout settings when converting from BC8-BC11
        /// </summary>
        /// <param name="sourceProvider">Origin provider provider</param>
        /// <param name="destProvider">Destination provider</param>
        public void ConvertCyclingToPostEmergency(Iprovider sourceProvider, Iprovider destProvider)
        {
            IdbItem sourceItem = sourceProvider.Items[EmergencyItemId];
            IdbItem destItem = destProvider.Items[EmergencyItemId];

            // The loop is bounded by the source record count and writes the same record numbers in
            // the destination, so the destination must have at least as many emergency records.
            for (int recordNum = 1; recordNum <= sourceItem.RecordCount; recordNum++)
            {
                // Only re-map if the source CyclingTxTime is 0, otherwise what was converted from cycling must remain
                if (sourceItem.Fields["CyclingTxTime"].get_ValueLong(recordNum) == 0)
                {
                    // Records with no cycling transmit time become emergency-only with a Repeat
                    // post-emergency action, and the destination CyclingTxTime is returned to its
                    // default.
                    destItem.Fields["CyclingType"].set_ValueLong(recordNum, (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_EMERGENCYONLY);
                    destItem.Fields["DSDBM_EMERG_POST_EMERG_ACTION"].set_ValueLong(recordNum,
                        (int) dsdbm_emergAPCO_TACT_t.DSDBM_EMERG_APCO_TACT_Repeat);
                    destItem.Fields["CyclingTxTime"].set_ValueLong(recordNum,
                        destItem.Fields["CyclingTxTime"].DefaultValueLong);

                    if (sourceItem.Fields["CyclingType"].get_ValueLong(recordNum) ==
                        (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_TIMED)
                    {
                        // When converting TIMED cycling to PostEmergencyAction do as follows:
                        //  1) Set Action on PTT Timeout = Enable  (*there is no equivalent in cycling so this needs to be defaulted)
                        //  2) Convert Number + RxTime into minutes for the Timeout field

                        destItem.Fields["DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT"].set_ValueLong(
                            recordNum, (int) dsdbm_enable_t.DSDBM_ENABLE_T_Enabled);

                        int cycleNum = sourceItem.Fields["CyclingNumber"].get_ValueLong(recordNum);
                        int cycleRx = sourceItem.Fields["CyclingRxTime"].get_ValueLong(recordNum);
                        // Converts the total cycling receive time into whole minutes, rounding to
                        // nearest. Example: CyclingNumber 5 and CyclingRxTime 30 give 150 / 60 =
                        // 2.5, which Math.Round rounds to even, so 2; 4 and 45 give 180 / 60 = 3.
                        int timeValue = Convert.ToInt32(System.Math.Round((cycleNum * cycleRx) / 60.0));

                        // The timeout is clamped to 1..10 minutes, so a product under 30 still
                        // yields 1 and anything from 630 upward yields 10.
                        if (timeValue == 0)
                        {
                            timeValue = 1;
                        }
                        else if (timeValue > 10)
                        {
                            timeValue = 10;
                        }

                        destItem.Fields["DSDBM_EMERG_POST_EMERG_TIMEOUT"].set_ValueLong(
                            recordNum, timeValue);
                    }
                }

                // Runs after the remap block, so any record whose source CyclingTxTime is positive
                // ends with the Cycling post-emergency action; the two conditions are exclusive,
                // since one needs zero and this needs a positive value.
                if (sourceItem.Fields["CyclingTxTime"].get_ValueLong(recordNum) > 0)
                {
                    destItem.Fields["DSDBM_EMERG_POST_EMERG_ACTION"].set_ValueLong(recordNum,
                        (int)dsdbm_emergAPCO_TACT_t.DSDBM_EMERG_APCO_TACT_Cycling);
                }
            }
        }

        /// <summary>
        /// This method copies the callout settings into cycling settings when converting from BC12-Current
        /// </summary>
        /// <param name="sourceProvider">Origin provider provider</param>
        /// <param name="destProvider">Destination provider</param>
        public void ConvertPostEmergencyToCycling(Iprovider sourceProvider, Iprovider destProvider)
        {
            IdbItem sourceItem = sourceProvider.Items[EmergencyItemId];
            IdbItem destItem = destProvider.Items[EmergencyItemId];

            // This loop is bounded by the destination record count and reads the source at the
            // same record numbers, so the source must have at least as many emergency records.
            for (int recordNum = 1; recordNum <= destItem.RecordCount; recordNum++)
            {
                // Only remap when the source has no cycling and the default post emergency action
                if (sourceItem.Fields["CyclingType"].get_ValueLong(recordNum) ==
                    (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_EMERGENCYONLY &
                    sourceItem.Fields["DSDBM_EMERG_POST_EMERG_ACTION"].get_ValueLong(recordNum) ==
                    (int)dsdbm_emergAPCO_TACT_t.DSDBM_EMERG_APCO_TACT_Repeat)
                {
                    // A zero CyclingTxTime is what ConvertCyclingToPostEmergency treats as "remap
                    // this record", so the two conversions stay symmetric.
                    destItem.Fields["CyclingTxTime"].set_ValueLong(recordNum, 0);
                    if (sourceItem.Fields["DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT"].get_ValueLong(recordNum) ==
                        (int)dsdbm_enable_t.DSDBM_ENABLE_T_Enabled)
                    {
                        // The setting is derived as follows:
                        destItem.Fields["CyclingType"].set_ValueLong(recordNum,
                            (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_TIMED);

                        // 1) Number == "60"
                        int timeValue = Convert.ToInt32(sourceItem.Fields["DSDBM_EMERG_POST_EMERG_TIMEOUT"].
                            get_ValueLong(recordNum));

                        // Cycling number is fixed at 60 and the receive time takes the timeout
                        // value unchanged. Example: a timeout of 3 becomes 60 cycles with an Rx
                        // time of 3.
                        int cycleNum = 60;
                        int cyclelRx = timeValue;

                        destItem.Fields["CyclingNumber"].set_ValueLong(
                            recordNum, cycleNum);

                        // 2) RxTime = Customer Specified
                        destItem.Fields["CyclingRxTime"].set_ValueLong(
                            recordNum, cyclelRx);
                    }
                    else
                    {
                        // Set the destination to continuous long so it doesn't use the converted BC8-20 value
                        destItem.Fields["CyclingType"].set_ValueLong(recordNum,
                            (int)pscvem_emergencyCyclingType_t.PSCVEM_EMERGENCYCYCLINGTYPE_CONTINUOUS);
                    }
                }
            }
        }

            /// <summary>
            /// Validates the emergency callout repeat interval
            /// </summary>
            /// <param name="tier">Tier from which this was called from</param>
            /// <param name="delegateTier">Tier to call the method</param>
            /// <param name="uiid">UIID for the value of interest</param>
            /// <param name="recordNumber">Record number to validate</param>
            /// <param name="value">Desired value to set</param>
            /// <returns></returns>
        public virtual bool ValidateEmergencyRepeatInterval(Itier tier, Itier delegateTier, string uiid, int recordNumber, int value)
        {
            var emergencyParent = tier.CurrentProvider.Torso().DSDBM_EMERGENCY;
            var emergencyRow = emergencyParent[recordNumber];
            // A Phase callout with a callout number of 1 has its own lower bound: any repeat
            // interval under 200 is rejected here without calling the delegate validator.
            if (emergencyRow.DSDBM_EMERG_CALLOUT_TYPE == pscvem_calloutCyclingOption_t.PSCVEM_CALLOUTCYCLINGOPTION_Phase && emergencyRow.DSDBM_EMERG_CALLOUT_NUMBER == 1)
            {
                if (value < 200)
                {
                    tier.Messenger.MsgBox(Resources.InvalidRepeatIntervalRangeForFixedCalloutType, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            else
            {
                // Validate the emergency repeat interval UI ID of the selected network
                object boxedValue = value;
                // Every other callout combination is checked by the delegate tier's generic
                // validator for this UIID; the value is boxed because that validator takes it by
                // reference.
                return delegateTier.Validator.ValidatingByUIID(uiid, ref boxedValue, recordNumber);
            }
            return true;
        }
        #endregion
    }
}
