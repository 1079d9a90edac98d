/*
 * Decides whether records may be deleted from an item of one product tier, and for some items does
 * extra work. DeleteRecords switches on the item number. Most listed items expect exactly one
 * record and hand it to a helper on TierSupport.gobjLocalTier, whose result becomes the answer,
 * while unlisted items pass the whole record sequence to delegateTier.Validator. The scan group
 * item wraps the delegate's delete between a pre-check and a post-step, and the group limits
 * channel item may show a message box and refuse the delete.
 */
namespace Tiers.Tx9100
{
    using System.Collections.Generic;
    using System.Linq;

    using Garteno.DataSchema;
    using TerminalSupportSoftwareResources;
    using Types;

    internal static class Tx9100DeleteRecord
    {
        /// <summary>
        /// Listed items call recordNumbers.Single(), which throws InvalidOperationException when
        /// the sequence is empty or holds more than one number. Only the default path accepts
        /// several records at once.
        /// </summary>
        public static bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers, Itier tier, Itier delegateTier)
        {
            var sAppendMessage = string.Empty;

            // channelNumber and iZoneID start at 0 and keep that value if no channel record is
            // read below.
            var channelNumber = 0;      // To store e current channel number for update group member refs
            var i = 0;
            var iZoneID = 0;
            switch (itemNumber)
            {
                case (int)dsdbm_items_main.DSDBM_CHANNEL_LIST_ITEM:
                    return TierSupport.gobjLocalTier.Channels.OnValidateDeleteChannel(itemNumber, recordNumbers.Single(), tier, delegateTier);

                case (int)dsdbm_items_main.DSDBM_GROUP_LIMITS_CHANNEL_LIST_ITEM:
                    // In an in-zone scan the delete is refused with a warning box before any group
                    // data is read.
                    if (TierSupport.gobjLocalTier.ScanGroups.GetCurrentScanType(tier.CurrentProvider) == pscvcs_scanType_t.PSCVCS_SCAN_MEMBER_INZONE)
                    {
                        sAppendMessage = TerminalSupportSoftwareResources.Properties.Resources.ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT;

                        // Channels are amembers of a inzone scan member field group - channels form set inzone scan members too
                        tier.Messenger.MsgBox(sAppendMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }

                    // With a single channel record, its channel number and zone are read from
                    // record 1, whichever record is being deleted.
                    if (tier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_NR").RecordCount == 1)
                    {
                        channelNumber = tier.CurrentProvider.get_Field("DSDBM_CHANNEL_CHANNEL_NUMBER").get_ValueLong(1);
                        iZoneID = tier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_ZONE_ID").get_ValueLong(1);
                    }
                    else
                    {
                        // Otherwise the first record other than the one being deleted is used. For
                        // example, with three records and record 1 deleted, i stops at 2; with
                        // record 2 deleted it stops at 1.
                        for (i = 1; i <= tier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_NR").RecordCount; i++)
                        {
                            if (i != recordNumbers.Single())
                            {
                                channelNumber = tier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_NR").get_ValueLong(i);
                                iZoneID = tier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_ZONE_ID").get_ValueLong(i);
                                break;
                            }
                        }
                    }

                    // The chosen channel and zone, with the deleted record number, are given to
                    // UpdateGroupMemberRefs, whose result decides the delete.
                    return TierSupport.gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(tier, iZoneID, channelNumber, recordNumbers.Single());

                case (int)dsdbm_items_main.DSDBM_APCO_CHANNEL_PROFILE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.ChannelProfile.OnValidateDeleteChannelProfile(itemNumber, recordNumbers.Single(), tier, delegateTier);

                case (int)dsdbm_items_main.DSDBM_APCO_MD_NAME_RECORD_ITEM:
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnValidateDeletePhoneCallList(recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MESSAGE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.MessageLists.OnValidateDeleteMessageList(recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_APCO_KMF_PROFILE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.KMFProfiles.OnValidateDeleteKMFProfileID(itemNumber, recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_ZONE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.Zones.OnValidateDeleteZone(itemNumber, recordNumbers.Single(), tier, delegateTier);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_TIER_MESSAGES_ITEM:
                    return TierSupport.gobjLocalTier.MessageLists.OnValidateDeleteMessageID(recordNumbers.Single(), tier);

                // This is the same check as for adding to this item in Tx9100AddRecord, and the
                // record number is not passed to it.
                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_PHONE_IDS_ITEM:
                    return TierSupport.gobjLocalTier.ChannelProfile.CanAddDeleteInhibitID(tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_PHONE_CALL_IDS_ITEM:
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnValidateDeletePhoneCallID(recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_GROUP_LIST_ITEM:
                    {
                        // Three steps run in order and stop at the first false: the pre-delegate
                        // check, the delegate's delete of the single record, then the
                        // post-delegate step. The post-delegate step therefore runs only once the
                        // delegate has deleted.
                        if (TierSupport.gobjLocalTier.ScanGroups.OnValidateDeleteScanGroupPreDelegate(tier, recordNumbers.Single()))
                        {
                            if (delegateTier.Validator.DeleteRecords(itemNumber, new[] { recordNumbers.Single() }))
                            {
                                return TierSupport.gobjLocalTier.ScanGroups.OnValidateDeleteScanGroupPostDelegate(tier, recordNumbers.Single());
                            }
                        }

                        return false;
                    }

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_SURVEY_DROPDOWNS_ITEM:
                    return TierSupport.gobjLocalTier.ControlChannelLists.ValidateDeleteControlChannelList(tier, recordNumbers.Single());

                case (int)dsdbm_items_main.DSDBM_APCO_ENCRYPTION_PARMS_LIST_ITEM:
                    return TierSupport.gobjLocalTier.Encryption.OnValidateDeleteKey(recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_APCO_SITE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.SiteLists.OnValidateDeleteSiteList(recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_SITE_IDS_ITEM:
                    return TierSupport.gobjLocalTier.SiteLists.OnValidateDeleteSiteID(itemNumber, recordNumbers.Single(), tier);

                case (int)dsdbm_items_main.DSDBM_APCO_TRUNKED_PATCH_OR_NEW_LIST_KEY_REFERENCE_ITEM:
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false, 0);

                // OnDeleteVirtualControlChannel runs for the record and the delete is then always
                // allowed, with no call to the delegate.
                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_SURVEY_CHANNELS_ITEM:
                    TierSupport.gobjLocalTier.ControlChannelLists.OnDeleteVirtualControlChannel(tier.CurrentProvider, recordNumbers.Single());
                    return true;

                default:
                    return delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
            }
        }
    }
}
