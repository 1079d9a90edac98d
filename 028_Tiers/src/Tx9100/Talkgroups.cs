using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using Garteno.Utilities;
using TerminalSupportSoftwareResources;
using XpaCore;

namespace Tiers.Tx9100
{
	/// <summary>
	/// Tier specific version of Talkgroup Class
	/// </summary>
    public class Talkgroups : Tiers.T8200.clsTalkgroups
    {
        #region Methods
        /// <summary>
        /// This function is called on transforming from the table UI but before committing the record to the provider.
        /// </summary>
        /// <param name="tier">Tier object</param>
        /// <param name="closingForm">Flag to determine if the form is closing or not</param>
        /// <returns>True or False</returns>
        /// <remarks>If this method returns false, this will stop the form from moving to the next page (if we're on page one) or closing otherwise.</remarks>
        public override bool OnValidateForm(Itier tier, bool closingForm = true)
        {
            // Encryption checks run against the virtual talkgroup item, which holds the values as
            // the UI sees them.
            IdbItem objItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_TALKGROUP];
            int[] iMatchingRecordNumbers = null;
            string message;
            string talkgroupLabel;

            // A talkgroup with encryption cannot be updated without assigning an encryption key,
            // regardless as to whether it is trunked or not
            if (objItem.GetMatchingValuesListLong("DSDBM_VIRTUAL_TG_ENCRYPTION_MODE", new int[] { (int)pscvcs_encryptionMode_t.pscvcs_ENCRYPTION_MODE_ALWAYS, (int)pscvcs_encryptionMode_t.pscvcs_ENCRYPTION_MODE_STEALTH }, ref iMatchingRecordNumbers))
            {
                // The first matching record that has no key stops validation, so only one
                // talkgroup is reported per attempt.
                foreach (int iRecordNumber in iMatchingRecordNumbers)
                {

                    // Records with encryption mode ALWAYS or STEALTH must have a key name; all
                    // other modes are skipped.
                    if (string.IsNullOrEmpty(objItem.Fields["DSDBM_TALKGROUP_VFIELD_ENCR_KEY"].get_ValueString(iRecordNumber)))
                    {
                        message = TerminalSupportSoftwareResources.Properties.Resources.Talkgroup_Tk0_HasEncryptionEnabledButNoEncryptionKeySetSelectAKeyNameForTheTalkgroupOrSetTheEncrypti;
                        talkgroupLabel = objItem.Fields["DSDBM_VIRTUAL_TALKGROUP_LABEL"].get_ValueString(iRecordNumber);
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, talkgroupLabel);
                        return false;
                    }
                }
            }
            // The base validation runs only after every encrypted talkgroup has a key.
            return base.OnValidateForm((Itier)tier, closingForm);
        }

        /// <summary>
        /// This function checks if a Talkgroup is a failsoft Talkgroup or not
        /// </summary>
        /// <param name="tier">Itier object</param>
        /// <param name="channelId">ID of the channel item to check for</param>
        /// <returns>True if channel ID matches the Configure tab Failsoft settings, and infrastructure failsoft is disabled, otherwise false</returns>
        public bool IsFailsoftChannel(Itier tier, int channelId)
        {
            int iChannelNumber = 0;
            int iZoneValue = 0;
            int[] aiMatchingRecordNumbers = null;

            Iprovider objProvider = tier.CurrentProvider;

            // If no channel has this ID, the zone and channel stay 0, and the search below looks
            // for talkgroups with failsoft zone 0 and channel 0.
            int iChannelRecordNumber = objProvider.Items[(int)dsdbm_items_main.DSDBM_TID_CHANNEL].Fields["ChannelIDTracker"].FindLong(channelId);

            if (iChannelRecordNumber != -1)
            {
                iZoneValue = (int)objProvider.Items[(int)dsdbm_items_main.DSDBM_TID_CHANNEL].Fields["ZoneId"].get_ValueLong(iChannelRecordNumber);
                iChannelNumber = (int)objProvider.Items[(int)dsdbm_items_main.DSDBM_TID_CHANNEL].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(iChannelRecordNumber);
            }

            // searching failsoft by channel id and zone index
            string[] colNameArray = { "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL" };
            object[] valueArray = { iZoneValue, iChannelNumber };
            // A channel counts as failsoft only if some talkgroup names its zone and channel pair
            // and infrastructure failsoft is disabled globally (record 1 of the system item).
            if ((objProvider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP].FindMatches(colNameArray, valueArray, ref aiMatchingRecordNumbers)))
            {
                //dsdbm_apco_global_enable_infrastructure_failsoft = 0 means Infrastructure failsoft is disable.
                if (objProvider.Items[(int)dsdbm_items_main.DSDBM_TID_SYSTEM].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == (int) pscvcs_apcoInfrastructureFailSoftEnable_t.pscvcs_DISABLE)
                {

                    return true;
                }
                else
                    return false;
            }
            else
                return false;
        }

        /// <summary>
        /// Checks newValue against the trunking restrictions of every talkgroup set row whose ID
        /// equals the chosen set. When talkgroupSetId is -1, the profile's currently selected set
        /// is used. With no matching rows the method returns true.
        /// </summary>
        public override bool IsTalkGroupIdInRange(Itier tier, int newValue, int talkgroupSetId = -1)
        {
            var provider = tier.CurrentProvider;

            // get the talkgroup set selected for this profile
            int iTalkGroupSetNumber = talkgroupSetId == -1 
                ? provider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_NETWORK_OPTIONS].Fields["DSDBM_CURRENT_TALKGROUP_SET_RECORD"].get_ValueLong(1)
                : talkgroupSetId;
           
            // check to see if the tg id is in the range allowed by the list
            for (int idx = 1; idx <= provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_TALKGROUP_SET].RecordCount; idx++)
            {
                if (provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_TALKGROUP_SET].Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].get_ValueLong(idx) == iTalkGroupSetNumber
                    && !TierSupport.gobjLocalTier.ChannelProfile.IsValueAllowedByTrunkingRestrictions(tier, "DSDBM_TALKGROUP_ID", newValue, idx))
                {
                    tier.Messenger.MsgBox(
                        string.Format(TerminalSupportSoftwareResources.Properties.Resources.TalkGroupIdOutOfTaskRange, newValue),
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// This function validates TalkgroupId from virtual talkgroup match restricted range of list restricted by profile's system ID and WACN ID
        /// </summary>
        /// <param name="tier">Tier Interface</param>
        /// <param name="systemId">System Id</param>
        /// <param name="wacn">WACN Id</param>
        /// <param name="profileRecordNumber">Profile record number</param>
        /// <param name="newTalkgroupSetId">New value of Virtual Talkgroup Set Id</param>
        /// <returns>False, if Talkgroup Id is not in range of list, otherwise true</returns>
        public bool ValidateTalkgroupIdRestriction(Itier tier, string systemId, string wacn, int profileRecordNumber, int newTalkgroupSetId = -1)
        {
            // Get restricted talkgoup Ids
            IEnumerable<int> validTalkgroupIds = tier.Messenger.GetValuesInRestrictedRange(
                "DSDBM_TALKGROUP_ID", systemId, wacn);

            // An empty restricted range means no restriction applies, so every talkgroup ID is
            // accepted.
            if (validTalkgroupIds.IsEmpty())
            {
                // Return, if there are no restricted talkgoup Ids
                return true;
            }

            // The first allowed ID is used as the replacement value when a single out-of-range
            // member has to be corrected.
            int firstTalkgroupId = validTalkgroupIds.First();
            var provider = tier.CurrentProvider;

            // Get talkgroup set Id from profile if list is not udpated at this point
            int talkgroupSetId = newTalkgroupSetId != -1
                ? newTalkgroupSetId
                : provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_TALKGROUP_SET].Fields[
                "DSDBM_NETWORK_TALKGROUP_SET_ID"].get_ValueLong(profileRecordNumber);

            // Get currently selected talkgroup set Id
            int currentTgSetId = provider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_NETWORK_OPTIONS].Fields[
                "DSDBM_CURRENT_TALKGROUP_SET_RECORD"].get_ValueLong(1);

            bool result = false;

            // Validate talkgroup id from either virtual talkgroup id or talkgroup id
            // depending upon current toggle of talkgroup set
            if (currentTgSetId == talkgroupSetId)
            {
                result = ValidateTalkgroupIdRestriction(tier,
                 dsdbm_items_main.DSDBM_TID_VIRTUAL_TALKGROUP, talkgroupSetId, firstTalkgroupId,
                 systemId, wacn);
            }
            else
            {
                result = ValidateTalkgroupIdRestriction(tier,
                 dsdbm_items_main.DSDBM_TID_TALKGROUP, talkgroupSetId, firstTalkgroupId,
                 systemId, wacn);
            }

            if (!result)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// This function validates TalkgroupId from virtual talkgroup match restricted range of list restricted by profile's system ID and WACN ID
        /// </summary>
        /// <param name="tier">Tier Interface</param>
        /// <param name="itemNumber">Item holding the talkgroup members</param>
        /// <param name="talkgroupSetId">Talkgroup Set Id</param>
        /// <param name="firstTalkgroupId">First talkgroup Id in the restriction range</param>
        /// <param name="systemId">System Id</param>
        /// <param name="wacn">WACN Id</param>
        /// <returns>False, if Talkgroup Id is not in range of list, otherwise true</returns>
        private bool ValidateTalkgroupIdRestriction(Itier tier, dsdbm_items_main itemNumber, int talkgroupSetId, int firstTalkgroupId,
            string systemId, string wacn)
        {
            IdbItem talkgroupMemberItem = tier.CurrentProvider.Items[(int)itemNumber];

            // With several members, out-of-range IDs are only reported. With exactly one member,
            // the ID is replaced automatically. With no members, validation passes.
            int[] matchingTalkgroupMembers = talkgroupMemberItem.Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].FindMatchesLong(talkgroupSetId);
            if (matchingTalkgroupMembers.Count() > 1)
            {
                List<string> invalidValues = new List<string>();
                foreach (int index in matchingTalkgroupMembers)
                {
                    int tgId = talkgroupMemberItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(index);
                    if (!tier.Messenger.IsValueAllowedByTrunkingRestrictions("DSDBM_TALKGROUP_ID", tgId, systemId, wacn))
                    {
                        invalidValues.Add(tgId.ToString());
                    }
                }

                if (invalidValues.Count > 0)
                {
                    var dots = string.Empty;
                    // The message lists at most 10 IDs followed by the total, for example 12
                    // invalid IDs give the first 10 and "... (12)".
                    const int MAXVALUES = 10;
                    if (invalidValues.Count > MAXVALUES)
                    {
                        dots = string.Format("... ({0})", invalidValues.Count);
                    }
                    // Aggregate with no seed is safe here because this branch runs only when at
                    // least one invalid value exists.
                    var invalidValuesList = invalidValues.Take(MAXVALUES).Aggregate((f, s) => { return f + ", " + s; }) + dots;

                    tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingTalkgroupIdsAreOutsideTheRangesForThisTrunkingKey, Environment.NewLine, invalidValuesList), MsgBoxStyle.Information);
                    return false;
                }
              
            }
            else if (matchingTalkgroupMembers.Count() == 1)
            {
                int talkgroupId =
                    talkgroupMemberItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(matchingTalkgroupMembers[0]);

                if (!tier.Messenger.IsValueAllowedByTrunkingRestrictions(
                    "DSDBM_TALKGROUP_ID", talkgroupId, systemId, wacn))
                {
                    // since we are called by the profile the value should be the standard value from the DB
                    object newValue = firstTalkgroupId;
                    // The replacement goes through OnChangeTalkgroupID so its own validation runs;
                    // if that rejects it, the whole check fails and no message is shown.
                    if (!OnChangeTalkgroupID(tier,
                        "DSDBM_VIRTUAL_TALKGROUP_ID", ref newValue, matchingTalkgroupMembers[0], itemNumber))
                    {
                        return false;
                    }

                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TalkgroupIdHasBeenUpdatedToFirstValueInRestrictionRange, MsgBoxStyle.Information);
                }
            }

            return true;
        }

        /// <summary>
        /// This function is called after the NetworkTalkgroupSet value is committed to the provider
        /// </summary>
        /// <param name="tier">Tier object of current tier</param>
        /// <param name="newValue">The new value</param>
        /// <param name="recordNumber">The current record number</param>
        /// <returns>True if successful, otherwise false</returns>
        public override bool OnChangeNetworkTalkgroupSet(Itier tier, int newValue, int recordNumber)
        {
            int[] talkgroupSetList = null;
            var netTgNum = newValue;
            IdbItem objVirtualTalkgroupSet = null;
            IdbItem objTalkgroupSet = null;
            int iProtectedTrunkedProfileItemRecordNumber = 0;
            string errorMsg = string.Empty;
            var itemRecordNumber = 0;

            Iprovider provider = tier.CurrentProvider;
            objVirtualTalkgroupSet = provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_TALKGROUP_SET];
            objTalkgroupSet = provider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP_SET];
            // If no talkgroup set has this ID, every check is skipped and the method returns true.
            if (objTalkgroupSet.FindMatchesLong("DSDBM_TALKGROUP_SET_ID", netTgNum, ref talkgroupSetList))
            {
                string listName = provider.get_Field("DSDBM_TALKGROUP_SET_VFIELD_LABEL").get_ValueString(talkgroupSetList[0]);

                // -1 means the list is not tied to any protected trunked profile.
                iProtectedTrunkedProfileItemRecordNumber = provider.Items[(int)dsdbm_items_main.DSDBM_TID_APCO_PROTECTED_TG_LIST].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID"].FindLong(netTgNum);
                // A profile without anti-cloning may not take a list that a protected profile
                // owns. A profile with anti-cloning may not take a list that another profile
                // already uses.
                if (provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_OPTIONS].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(recordNumber) == 0)
                {
                    //trying to update non protected trunk profile, but found this talkgroup list is being used by any protected trunk profile
                    if (iProtectedTrunkedProfileItemRecordNumber != -1)
                    {
                        itemRecordNumber = provider.Items[(int)dsdbm_items_main.DSDBM_TID_APCO_PROTECTED_TG_LIST].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"].get_ValueLong(iProtectedTrunkedProfileItemRecordNumber);
                        errorMsg = TerminalSupportSoftwareResources.Properties.Resources.TalkgroupList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisTalkgroupList;
                        tier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Exclamation, listName.ToString(), itemRecordNumber.ToString());
                        return false;
                    }
                }
                else
                {
                    //trying to update protected trunk profile, but found this talkgroup list is being used by any other profile
                    if (objVirtualTalkgroupSet.Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].FindLong(netTgNum) != -1)
                    {
                        errorMsg = TerminalSupportSoftwareResources.Properties.Resources.TalkgroupList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisTalkgroupListForAProtectedTrunkingProfile;
                        tier.Messenger.MsgBox(errorMsg, MsgBoxStyle.Exclamation, listName.ToString());
                        return false;
                    }
                }

                // Trunking-key checks apply only to trunked profiles, using that profile's home
                // system ID and WACN.
                if (TierSupport.gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber))
                {
                    var systemId =
                        provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_OPTIONS].Fields[
                            "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(recordNumber);
                    var wacn =
                        provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_OPTIONS].Fields[
                            "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(recordNumber);

                    if (IsTalkgroupSetUsedByAnotherTaskProfile(tier, systemId, wacn, newValue))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSelectedTalkgroupListIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey, MsgBoxStyle.Exclamation);
                        return false;
                    }

                    if (!ValidateTalkgroupIdRestriction(tier, systemId, wacn, recordNumber, newValue))
                    {
                        return false;
                    }
                }

                // The base handler runs only after every tier check has passed, so a rejection
                // here leaves nothing committed by the base.
                if (!(base.OnChangeNetworkTalkgroupSet(tier, newValue, recordNumber)))
                {
                    return false;
                }
                //updating talkgroup list number for talkgroup trunk profile
                if (provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_OPTIONS].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(recordNumber) == (int)pscvcs_apco25AntiCloningState_t.pscvcs_APCO25AntiCloning_ENABLED & iProtectedTrunkedProfileItemRecordNumber != -1)
                {
                    provider.Items[(int)dsdbm_items_main.DSDBM_TID_APCO_PROTECTED_TG_LIST].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID"].set_ValueLong(iProtectedTrunkedProfileItemRecordNumber, netTgNum);
                }
            }
            return true;
        }

        /// <summary>
        /// Returns the Failsoft zones relationship object
        /// </summary>
        /// <returns>Returns the Failsoft zones relationship object</returns>
        public ForeignKeyRelationship GetFailsoftZonesRelationship()
        {
            // Only zones that contain a conventional channel can be offered as failsoft zones.
            return new ForeignKeyRelationship((int)dsdbm_items_main.DSDBM_TID_ZONE, "ZoneId", "ZoneLabel", true,
                (providerParam, recordNumber) =>
                { 
                    int zone = (int)providerParam.Items[(int)dsdbm_items_main.DSDBM_TID_ZONE].Fields["ZoneId"].get_ValueLong(recordNumber);
                    return TierSupport.gobjLocalTier.Zones.HasConventionalChannel(providerParam, zone);
                });
        }

        /// <summary>
        /// Returns the Failsfoft channels relationship object
        /// </summary>
        /// <param name="provider">provier object of current tier</param>
        /// <param name="foreignRecordNumber">The current record number on the foreign key table</param>
        /// <returns>Returns the Failsoft channels relationship object</returns>
        public ForeignKeyRelationship GetFailsoftChannelsRelationship(Iprovider provider, int foreignRecordNumber)
        {
            // The zone ID is captured once, when the relationship is built, so a later zone edit
            // needs a new relationship. See OnFailsoftZoneChanged.
            var convProfileIds = TierSupport.gobjLocalTier.ChannelProfile.GetConventionalChannelProfileIds(provider, false);
            string zoneId = provider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_TALKGROUP].Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].get_ValueString(foreignRecordNumber);

            return new ForeignKeyRelationship((int)dsdbm_items_main.DSDBM_TID_VIRTUAL_CHANNEL, "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", true,
               (providerParam, recordNumber) =>
               {
                   // An empty or non-numeric zone yields no channels at all; otherwise a channel
                   // must be in that zone and use a conventional profile.
                   return !string.IsNullOrEmpty(zoneId) && CommonGlobals.IsNumeric(zoneId)
                   ? (int)providerParam.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_CHANNEL].Fields["ZoneId"].get_ValueLong(recordNumber) == Convert.ToInt32(zoneId)
                   && convProfileIds.Contains((int)providerParam.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_CHANNEL].Fields["ChannelNetworkIdUI"].get_ValueLong(recordNumber))
                    : false;
               });
        }

        /// <summary>
        /// This function is called when failsoft Zone field is changed
        /// </summary>
        /// <param name="tier">The Tier object of current tier</param>
        /// <param name="recordNumber">The record number to work on</param>
        public void OnFailsoftZoneChanged(Itier tier, int recordNumber)
        {
            IdbItem objItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_TALKGROUP];
            string failsoftZone = objItem.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].get_ValueString(recordNumber);

            // Clearing the zone also clears the channel, so a channel is never left without its
            // zone.
            if (string.IsNullOrEmpty(failsoftZone))
            {
                objItem.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].set_ValueString(recordNumber, string.Empty);
                return;
            }

            var relationship = GetFailsoftChannelsRelationship(tier.CurrentProvider, recordNumber);
            var items = relationship.GetItems(tier.CurrentProvider);
            // The first channel in the new zone becomes the default. First() throws if the zone
            // has no eligible channel, which the zone filter above is meant to prevent.
            objItem.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].set_ValueString(recordNumber, items.First().Key.ToString());
        }

        /// <summary>
        /// This function is called when on the encryption key changed in reference tables
        /// </summary>
        /// <param name="tier">Tier object of current tier</param>
        /// <param name="value">The new encryption key</param>
        /// <param name="recordNumber">The record number from which this function is called</param>
        /// <returns>True if Encryption reference key can be changed, otherwise false.</returns>
        public bool OnChangeEncryptionKey(Itier tier, string value, int recordNumber)
        {
            IdbItem talkgroupItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP];
            IdbItem virtualTalkgroupItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_TALKGROUP];
            
            var talkgroupId = virtualTalkgroupItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(recordNumber);
            var memberSetId = virtualTalkgroupItem.Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(recordNumber);
            
            // The stored talkgroup row is found by member set ID and talkgroup ID, since virtual
            // and stored record numbers can differ.
            var talkgroupNumber = talkgroupItem.FindMatch(new[]
            {
                "DSDBM_TALKGROUP_MEMBER_SET_ID", "DSDBM_TALKGROUP_ID"
            }, new object[]
            {
                memberSetId, talkgroupId
            });

            // The reference is updated before both key fields so the stored and virtual records
            // stay in step.
            TierSupport.gobjLocalTier.Encryption.OnChangeRefEncryptionKey(tier.CurrentProvider, "DSDBM_TALKGROUP_VFIELD_ENCR_KEY", value, talkgroupNumber);
            talkgroupItem.Fields["DSDBM_TALKGROUP_VFIELD_ENCR_KEY"].set_ValueString(talkgroupNumber, value);
            virtualTalkgroupItem.Fields["DSDBM_TALKGROUP_VFIELD_ENCR_KEY"].set_ValueString(recordNumber, value);
            return true;
        }

        /// <summary>
        /// This function is called after reading the channel object and before populating the UI
        /// </summary>
        /// <param name="provider">provider object of background tier</param>
        public override void OnTransformToUI(Iprovider provider)
        {
            // The global infrastructure failsoft flag comes from record 1 of the system item. It
            // decides whether each talkgroup shows a fallback channel or explicit frequencies.
            var infraFailsoftEnabled = provider.Items[(int)dsdbm_items_main.DSDBM_TID_SYSTEM].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == (int)pscvcs_apcoInfrastructureFailSoftEnable_t.pscvcs_ENABLE;

            // call base to maintain dependency between Tiers 8200 to tiers Tx9100
            base.OnTransformToUI(provider);

            // refreshing failsoft when re-opening the form
            var item = provider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP];
            for (int recordNumber=1; recordNumber <= item.RecordCount; recordNumber++)
            {
                if ((item.Fields["DSDBM_TALKGROUP_FALLBACK_ENABLE"].get_ValueLong(recordNumber) != 0) && !infraFailsoftEnabled)
                {
                    // The stored fallback channel is zero-based and provider records are
                    // one-based, so stored 0 maps to virtual channel record 1. OnTransformFromUI
                    // applies the reverse step, index - 1.
                    int index = Convert.ToInt32(item.Fields["DSDBM_TALKGROUP_FALLBACK_CHANNEL"].get_ValueLong(recordNumber)) + 1;
                    string channelValue = Convert.ToString(provider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_CHANNEL].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(index));
                    string zoneValue = Convert.ToString(provider.Items[(int)dsdbm_items_main.DSDBM_TID_VIRTUAL_CHANNEL].Fields["ZoneId"].get_ValueLong(index));

                    item.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].set_ValueString(recordNumber, channelValue);
                    item.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].set_ValueString(recordNumber, zoneValue);
                    // In channel fallback mode the frequency fields show 0 Hz, converted to MHz.
                    item.Fields["DSDBM_VIRTUAL_TG_RX_FREQ_UI"].set_ValueString(recordNumber, CommonGlobals.ConvertHzToMHz(0));
                    item.Fields["DSDBM_VIRTUAL_TG_TX_FREQ_UI"].set_ValueString(recordNumber, CommonGlobals.ConvertHzToMHz(0));
                }
                else
                {
                    // Here the zone and channel are blanked and the stored failsoft frequencies in
                    // Hz are shown in MHz.
                    item.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].set_ValueString(recordNumber, string.Empty);
                    item.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].set_ValueString(recordNumber, string.Empty);
                    item.Fields["DSDBM_VIRTUAL_TG_RX_FREQ_UI"].set_ValueString(recordNumber, CommonGlobals.ConvertHzToMHz(item.Fields["DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY"].get_ValueLong(recordNumber)));
                    item.Fields["DSDBM_VIRTUAL_TG_TX_FREQ_UI"].set_ValueString(recordNumber, CommonGlobals.ConvertHzToMHz(item.Fields["DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY"].get_ValueLong(recordNumber)));
                }

                item.Fields["DSDBM_VIRTUAL_TG_ENCRYPTION_MODE"].set_ValueLong(recordNumber, item.Fields["DSDBM_TALKGROUP_ENCRYPT_MODE"].get_ValueLong(recordNumber));
                item.Fields["DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE"].set_ValueLong(recordNumber, item.Fields["DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE"].get_ValueLong(recordNumber));
                TierSupport.gobjLocalTier.Encryption.GetRefEncryptionKeyLabel(provider, (int)dsdbm_items_main.DSDBM_TID_TALKGROUP + ".DSDBM_TALKGROUP_VFIELD_ENCR_KEY", Convert.ToInt32(recordNumber), "DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE", dsdbm_items_main.DSDBM_TID_TALKGROUP);
            }
        }

        /// <summary>
        /// This function checks for the 16 member maximum and ensures no literal list is allowed to become longer than 16 members
        /// </summary>
        /// <param name="destProvider">destination provider object of current tier</param>
        /// <returns>True, if check is passed, false otherwise</returns>
        public bool CheckGroupMembersMax(Iprovider destProvider)
        {
            int[] matchingRecords = null;
            const int MAXIMUM_MEMBERS_IN_TALKGROUP_LIST = 16;

            IdbField dsdbmApcoTalkgroupSetIdField = destProvider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP_SET].Fields["DSDBM_APCO_TALKGROUP_SET_ID"];
            IdbField dsdbmApcoTalkgroupMemberSetIdField = destProvider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP].Fields["DSDBM_APCO_TALKGROUP_MEMBER_SET_ID"];

            int numTalkgroupSetRecords = destProvider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP_SET].RecordCount;
            for (var talkgroupSetRecord = 1; talkgroupSetRecord <= numTalkgroupSetRecords; talkgroupSetRecord++)
            {
                int talkgroupSetId = dsdbmApcoTalkgroupSetIdField.get_ValueLong(talkgroupSetRecord);
                // A set fails when more than 16 talkgroup rows carry its member set ID; exactly 16
                // is allowed.
                if (dsdbmApcoTalkgroupMemberSetIdField.FindMatchesLong(talkgroupSetId, ref matchingRecords)
                    && matchingRecords.Length > MAXIMUM_MEMBERS_IN_TALKGROUP_LIST)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// This function is called after the UI is read and before committing to the provider
        /// </summary>
        /// <param name="tier">The Itier object</param>
        public override void OnTransformFromUI(Itier tier)
        {
            int talkgroupNumber = 0;
            string failsoftChannel = string.Empty;
            string failsoftZone = string.Empty;
            int index = 0;
            int recordNumber = 0;
            string encrKey = string.Empty;

            Iprovider provider = tier.CurrentProvider;
            var infraFailsoftEnabled = provider.Items[(int)dsdbm_items_main.DSDBM_TID_SYSTEM].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == (int)pscvcs_apcoInfrastructureFailSoftEnable_t.pscvcs_ENABLE;

            IdbItem item = provider.Items[(int)dsdbm_items_main.DSDBM_TID_TALKGROUP];

            for (recordNumber = 1; recordNumber <= item.RecordCount; recordNumber++)
            {
                failsoftZone = item.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"].get_ValueString(recordNumber);
                failsoftChannel = item.Fields["DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"].get_ValueString(recordNumber);
                int iConvertedFailsofteZone;
                int iConvertedFailsoftChannel;
                if (string.IsNullOrEmpty(failsoftZone))
                {
                    // An empty zone or channel becomes 0 so the lookup below can run; the zone
                    // check further down still treats that case as no fallback.
                    iConvertedFailsofteZone = 0;
                }
                else
                {
                    // Convert.ToInt32 throws on non-numeric text, so the UI must supply digits or
                    // nothing.
                    iConvertedFailsofteZone = Convert.ToInt32(failsoftZone);
                }

                if (string.IsNullOrEmpty(failsoftChannel))
                {
                    iConvertedFailsoftChannel = 0;
                }
                else
                {
                    iConvertedFailsoftChannel = Convert.ToInt32(failsoftChannel);
                }

                // FindMatch gives a one-based record number; a result of 0 or below means no
                // channel matched, and fallback is then disabled.
                index = provider.Items[(int)dsdbm_items_main.DSDBM_TID_CHANNEL].FindMatch(new[] { "ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
                    new object[] { iConvertedFailsofteZone, iConvertedFailsoftChannel });

                
                if (!infraFailsoftEnabled)
                {
                    if (!string.IsNullOrEmpty(failsoftZone) && index > 0)
                    {
                        item.Fields["DSDBM_TALKGROUP_FALLBACK_ENABLE"].set_ValueLong(recordNumber, 1);
                        item.Fields["DSDBM_TALKGROUP_FALLBACK_CHANNEL"].set_ValueLong(recordNumber, index - 1);
                    }
                    else
                    {
                        item.Fields["DSDBM_TALKGROUP_FALLBACK_ENABLE"].set_ValueLong(recordNumber, 0);
                    }
                    // In channel fallback mode the explicit failsoft frequencies are always
                    // cleared, so only one failsoft method is stored.
                    item.Fields["DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY"].set_ValueDouble(recordNumber, 0);
                    item.Fields["DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY"].set_ValueDouble(recordNumber, 0);
                }
                else
                {
                    // The MHz text is converted to Hz, for example "451.125" becomes 451125000.
                    item.Fields["DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY"].set_ValueDouble(recordNumber, 
                        Convert.ToDouble(item.Fields["DSDBM_VIRTUAL_TG_RX_FREQ_UI"].get_ValueString(recordNumber)) * 1000000.0);

                    item.Fields["DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY"].set_ValueDouble(recordNumber, 
                        Convert.ToDouble(item.Fields["DSDBM_VIRTUAL_TG_TX_FREQ_UI"].get_ValueString(recordNumber)) * 1000000.0);

                    // Infrastructure failsoft always enables fallback, even when both frequencies
                    // are 0.
                    item.Fields["DSDBM_TALKGROUP_FALLBACK_ENABLE"].set_ValueLong(recordNumber, 1);
                }

                item.Fields["DSDBM_TALKGROUP_ENCRYPT_MODE"].set_ValueLong(recordNumber, item.Fields["DSDBM_VIRTUAL_TG_ENCRYPTION_MODE"].get_ValueLong(recordNumber));
                encrKey = item.Fields["DSDBM_TALKGROUP_VFIELD_ENCR_KEY"].get_ValueString(recordNumber);
                TierSupport.gobjLocalTier.Encryption.OnChangeRefEncryptionKey(tier.CurrentProvider, "DSDBM_TALKGROUP_VFIELD_ENCR_KEY", encrKey, recordNumber);
                item.Fields["DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE"].set_ValueLong(recordNumber, item.Fields["DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE"].get_ValueLong(recordNumber));
            }

            // call base to maintain dependency between Tiers 8200 to tiers Tx9100
            base.OnTransformFromUI(tier);
        }

        /// <summary>
        /// Validates if talkgroup is being used by another profile.
        /// </summary>
        /// <param name="tier">Itier object</param>
        /// <param name="currentSystemId">system ID of queried profile</param>
        /// <param name="currentWacn">WACN ID of queried profile</param>
        /// <param name="newTalkgroupSetId">New talkgroup set ID</param>
        /// <param name="currentRecordNumber">Record number of queried profile</param>
        /// <returns>True, if talkgroup is being used by another profile</returns>
        public bool IsTalkgroupSetUsedByAnotherTaskProfile(Itier tier, string currentSystemId, string currentWacn, int newTalkgroupSetId, int currentRecordNumber = -1)
        {
            var provider = tier.CurrentProvider;

            var profileNumbers = GetTrunkedProfilesUsingList(tier.CurrentProvider, newTalkgroupSetId);

            var networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_OPTIONS];

            // if we have > 1 location that is using this list we check each one to see if
            // the siteId / WACNId combination is the same in all cases
            foreach (int profileNumber in profileNumbers)
            {
                var systemId = networkItem.Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(profileNumber);
                var wacn = networkItem.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(profileNumber);
                // if one location is using it that doesn't match the SILENT test the return is true
                if (profileNumber != currentRecordNumber
                    && networkItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(profileNumber) == (int)pscvcs_trunkedProfileType_t.pscvcs_UNDEFINED
                    && (systemId != currentSystemId || wacn != currentWacn))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// This function retrives valid talkgroup Ids by valid values listing method on Profile component
        /// </summary>
        /// <param name="tier">Tier Interface</param>
        /// <param name="talkgroupSetId">Select trunked talkgroup profile from which valid talkgroup Ids to be fetched</param>
        /// <returns>List of valid talkgroup Ids</returns>
        protected override IEnumerable<int> GetValidValuesForTalkgroupId(Itier tier, int talkgroupSetId)
        {
            // Get list of profiles which are using the selected talkgroup list
            var profileNumbers = GetTrunkedProfilesUsingList(tier.CurrentProvider, talkgroupSetId);
            var networkItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TID_NETWORK_OPTIONS];

            // if we have > 1 location that is using this list we check each one to see if
            // the siteId / WACNId combination is the same in all cases
            foreach (int profileNumber in profileNumbers)
            {
                var systemId = networkItem.Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(profileNumber);
                var wacn = networkItem.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(profileNumber);

                // The restricted range of the first profile with key type UNDEFINED is returned;
                // profiles after it are not consulted.
                if (networkItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(profileNumber) == (int)pscvcs_trunkedProfileType_t.pscvcs_UNDEFINED)
                {
                    // get restricted talkgoup Ids
                    return tier.Messenger.GetValuesInRestrictedRange(
                        "DSDBM_TALKGROUP_ID", systemId, wacn);
                }
            }

            // no talkgroup restirctions
            return null;
        }

        /// <summary>
        /// This function is called to modify the channel talkgroups combo items if channel is in dynmaic regroup mode
        /// </summary>
        /// <param name="provider">provider object of current tier</param>
        /// <param name="recordNumber">Current record number</param>
        /// <param name="comboItems">Type of combo items</param>
        public void ModifyChannelTalkgroupComboItems(Iprovider provider, int recordNumber, ComboItems comboItems)
        {
            // A dynamic regroup channel offers only its current talkgroup, shown as "DYN", in
            // place of the normal choices.
            if (TierSupport.gobjLocalTier.TrunkedNetwork.IsDynamicRegroupChannel(provider, recordNumber))
            {
                int talkgroupId = (int)provider.Items[(int)dsdbm_items_main.DSDBM_TID_CHANNEL].Fields["DSDBM_CHANNEL_TALKGROUP_ID"].get_ValueLong(recordNumber);
                comboItems.Clear();
                comboItems.Add(talkgroupId.ToString(), "DYN");
            }
        }
        #endregion
    }
}
