/*
 * Runs follow-up work after a record has been added or inserted in a grid of one product tier.
 * CheckAddedRecord switches on the grid ID and calls a post-add helper on
 * TierSupport.gobjLocalTier, falling back to delegateTier.ProviderOwner for grids it does not
 * list. CheckInsertedRecord does the same for inserts, but it holds UI updates off on the tier's
 * current provider while it runs and restores the previous setting afterwards.
 */
namespace Tiers.Tx9100
{
    using TerminalSupportSoftwareResources;
    using Types;

    internal static class Tx9100PostAddProcessing
    {
        public static bool CheckAddedRecord(Itier tier, Itier delegateTier, Iprovider provider, string gridId)
        {
            // Grid IDs are matched as exact, case-sensitive strings. A name not listed falls
            // through to the delegate after the switch.
            switch (gridId)
            {
                // ScanGroups reports true once its helper has run, whatever the helper did.
                case "ScanGroups":
                    TierSupport.gobjLocalTier.ScanGroups.OnPostAddProcessingScanGroup(delegateTier, provider, gridId);
                    return true;

                case "GroupMembership":
                    // -1 is passed as a fixed last argument for group members.
                    return TierSupport.gobjLocalTier.ScanGroups.OnPostAddProcessingScanGroupMember(tier, delegateTier, provider, gridId, -1);

                case "Network":
                    return TierSupport.gobjLocalTier.ChannelProfile.OnPostAddProcessing(tier, delegateTier, provider, gridId);

                case "Channels9000":
                    return TierSupport.gobjLocalTier.Channels.OnPostAddProcessing(tier, delegateTier, provider, gridId);

                case "TrkChannels9000":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.AddTrunkChannel(provider);

                case "TrkControlChannels9000":
                    return TierSupport.gobjLocalTier.ControlChannelLists.AddTrunkControlChannel(tier);

                case "ControlChannelLists":
                    return TierSupport.gobjLocalTier.ControlChannelLists.AddTrunkControlChannelList(tier);

                case "RepeaterChannels9000":
                    return TierSupport.gobjLocalTier.RepeaterNetwork.AddRepeaterChannel(tier);

                case "TalkgroupSets":
                    return TierSupport.gobjLocalTier.TalkGroups.PostAddProcessingTalkgroupSet(tier, provider);

                case "TalkGroups":
                    return TierSupport.gobjLocalTier.TalkGroups.PostAddProcessingTalkgroup(tier, provider);

                case "SiteLists":
                    return TierSupport.gobjLocalTier.SiteLists.PostAddProcessingSiteList(tier, provider, gridId);

                case "PhoneCallLists":
                    return TierSupport.gobjLocalTier.PhoneCallLists.PostAddProcessingPhoneCallList(tier, provider, gridId);

                case "PhoneCallIDs":
                    return TierSupport.gobjLocalTier.PhoneCallLists.PostAddProcessingPhoneCallID(tier, provider, gridId);

                case "SiteIDs":
                    return TierSupport.gobjLocalTier.SiteLists.PostAddProcessingSiteID(tier, provider, gridId);

                case "MessageLists":
                    return TierSupport.gobjLocalTier.MessageLists.PostAddProcessingMessageList(tier, provider, gridId);

                case "MessageIDs":
                    return TierSupport.gobjLocalTier.MessageLists.PostAddProcessingMessageID(tier, provider, gridId);

                case "KeyLabels":
                    {
                        return TierSupport.gobjLocalTier.Encryption.PostAddProcessingEncryptionKeyLabel(tier, provider, gridId);
                    }

                case "KMFProfiles":
                    return TierSupport.gobjLocalTier.KMFProfiles.PostAddProcessingKMFProfile(tier, provider, gridId);

                // RadioIDs needs no follow-up and reports true without calling the delegate.
                case "RadioIDs":
                    return true;
            }

            return delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
        }

        public static bool CheckInsertedRecord(Itier tier, Itier delegateTier, Iprovider provider, string gridId, int recordNumber)
        {
            // The current flag is saved so the finally block can restore it after any return or
            // exception.
            var UIOnChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                // UpdateUIOnFieldChange is switched off on the tier's current provider, which may
                // differ from the provider argument, for the whole switch.
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                switch (gridId)
                {
                    case "Channels9000":
                        // Channels9000 runs the delegate's insert processing first. If that fails,
                        // the in-zone scan step is skipped and false is returned.
                        if (!delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber)) return false;
                        TierSupport.gobjLocalTier.Channels.PostProcessNewChannelForInZoneScan(tier, recordNumber);
                        return true;                        

                    case "Network":
                        // Network inserts only run RepeatProfile and do not reach the delegate.
                        TierSupport.gobjLocalTier.ChannelProfile.RepeatProfile(tier, recordNumber);
                        return true;
                }
                return delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = UIOnChange;
            }
        }
    }
}
