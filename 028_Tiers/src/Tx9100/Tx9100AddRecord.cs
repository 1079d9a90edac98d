/*
 * Decides whether a new record may be added to a given item, for one product tier. AddRecord
 * switches on the item number and sends each listed item to a validator on the shared
 * TierSupport.gobjLocalTier object, returning that validator's verdict. Any other item goes, with
 * its record count, to delegateTier.Validator. The caller receives true to allow the add and false
 * to refuse it.
 */
namespace Tiers.Tx9100
{
    using Garteno.DataSchema;
    using TerminalSupportSoftwareResources;
    using Types;

    internal static class Tx9100AddRecord
    {
        /// <summary>
        /// recordCount is used only on the delegate path. The local validators get just the tier,
        /// and the two group items also get the item number cast back to the enum.
        /// </summary>
        public static bool AddRecord(int itemNumber, int recordCount, Itier tier, Itier delegateTier)
        {
            switch (itemNumber)
            {
                case (int)dsdbm_items_main.DSDBM_GROUP_LIST_ITEM:
                case (int)dsdbm_items_main.DSDBM_GROUP_LIMITS_CHANNEL_LIST_ITEM:
                    return TierSupport.gobjLocalTier.ScanGroups.OnValidateAddScanGroupRecord((dsdbm_items_main)itemNumber, tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MESSAGE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.MessageLists.OnValidateAddMessageList(tier);

                case (int)dsdbm_items_main.DSDBM_APCO_SITE_LIST_ITEM:
                    return TierSupport.gobjLocalTier.SiteLists.OnValidateAddSiteList(tier);

                case (int)dsdbm_items_main.DSDBM_APCO_ENCRYPTION_PARMS_LIST_ITEM:
                    return TierSupport.gobjLocalTier.Encryption.OnValidateAddKey(tier);
                
                case (int)dsdbm_items_main.DSDBM_APCO_MD_NAME_RECORD_ITEM:
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnValidateAddPhoneCallList(tier);
                
                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_TIER_MESSAGES_ITEM:
                    return TierSupport.gobjLocalTier.MessageLists.OnValidateAddMessageID(tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_PHONE_IDS_ITEM:
                    return TierSupport.gobjLocalTier.ChannelProfile.CanAddDeleteInhibitID(tier);

                // The survey dropdowns item and the survey channels item further down run the same
                // ValidateMaxControlChannels check.
                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_SURVEY_DROPDOWNS_ITEM:
                    return TierSupport.gobjLocalTier.ControlChannelLists.ValidateMaxControlChannels(tier);

                // KMF profile lists are always allowed to grow here, with no check and no call to
                // the delegate.
                case (int)dsdbm_items_main.DSDBM_APCO_KMF_PROFILE_LIST_ITEM:
                    return true;

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_SITE_IDS_ITEM:
                    return TierSupport.gobjLocalTier.SiteLists.OnValidateAddSiteID(tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_PHONE_CALL_IDS_ITEM:
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnValidateAddPhoneCallID(tier);

                // Called with false and 0 as fixed arguments. The same call is made for this item
                // in Tx9100DeleteRecord.
                case (int)dsdbm_items_main.DSDBM_APCO_TRUNKED_PATCH_OR_NEW_LIST_KEY_REFERENCE_ITEM:
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false, 0);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_SURVEY_CHANNELS_ITEM:
                    return TierSupport.gobjLocalTier.ControlChannelLists.ValidateMaxControlChannels(tier);

                case (int)dsdbm_items_main.DSDBM_APCO_MAXIMUM_REPEATER_CHANNELS_ITEM:
                    return TierSupport.gobjLocalTier.RepeaterNetwork.ValidateOnAddRepeaterChannel(tier);

                default:
                    return delegateTier.Validator.AddRecord(itemNumber, recordCount);
            }
        }
    }
}
