/*
 * Runs after a record is added to or inserted into a grid, with the work chosen by grid ID. Most
 * grids first let the delegate tier's provider owner do its post-add work and then add settings of
 * their own, such as a default voice annunciation file for a new channel or the global scanning
 * threshold for a new scan group. A static flag links two calls: adding a zone sets it, and the
 * next channel add reads it and clears it.
 */
using Types;
using XpaCore.CommonTier;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;

namespace Tx9400
{
    static class modPostAddProcessing
    {
        /// <summary>
        /// Set by a Zones add and cleared after the next Channels9000 add. Because it is static,
        /// every tier that uses this class shares it.
        /// </summary>
        static bool _withZoneAdding;
        
        public static bool CheckAddedRecord(Itier tier, Itier delegateTier, ref Iprovider provider, ref string GridID)
        {
            bool RetVal = true;
           
            // Cache our partition for speed.
            IdbPartition mainPartition = provider.HeadPartition;
            
            switch (GridID)
            {
                case "Zones":
                    {
                        _withZoneAdding = true;
                        return delegateTier.ProviderOwner.PostAddProcessing(provider, GridID);
                    }
                case "Channels9000":
                    {
                        RetVal = delegateTier.ProviderOwner.PostAddProcessing(provider, GridID);

                        // An annunciation file is assigned only when the delegate succeeded and
                        // voice annunciation is enabled in record 1 of the head partition's
                        // general system settings.
                        if (RetVal && mainPartition.Items[(int)dsdbm_items_main.DSDBM_GENERAL_SYSTEM_SETTINGS].Fields["DSDBM_VOICE_ANNUNCIATION"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED)
                        {
                            var currentChannelItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL_CHANNEL];
                            var voiceAnnunciation = TierSupport.gobjLocalTier.VoiceAnnunciation;
                            var currentTier = tier;
                            int zoneNumber = (int)dsdbm_items_main.DSDBM_CHANNEL_CHANNEL;
                            // Right after a zone add, the channel is taken as number 1. Otherwise
                            // the channel number of the last record is used: with 5 channel
                            // records, for example, it reads the channel number stored in record
                            // 5.
                            int channelRecordNumber = _withZoneAdding ? 1 : currentChannelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(currentChannelItem.RecordCount);
                            voiceAnnunciation.AssignDefaultAnnunciationFileToChannel(currentTier, zoneNumber, channelRecordNumber, currentChannelItem.RecordCount);
                        }
                        // The flag is cleared even when the delegate failed or annunciation is
                        // off, so it affects at most one channel add.
                        _withZoneAdding = false;
                        break;
                    }
                case "ScanGroups":
                    {
                        RetVal = delegateTier.ProviderOwner.PostAddProcessing(provider, GridID);

                        if (RetVal)
                        {
                            var currentScanGroup = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUP_SCAN_GROUP];

                            // The newest scan group is the last record, and its threshold is
                            // copied from record 1 of the default scan threshold item.
                            currentScanGroup.Fields["DSDBM_SCANNING_THRESHOLD"].set_ValueLong(currentScanGroup.RecordCount, tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_DEFAULT_SCAN_THRESHOLD].Fields["DSDBM_GLOBAL_SCANNING_THRESHOLD"].get_ValueLong(1));
                        }
                        break;
                    }
                case "RemoteUpdateProfiles" :
                    TierSupport.gobjLocalTier.RemoteUpdate.OnAddRemoteUpdateProfile(tier);
                    break;
                case "WirelessHeadsetDevices":
                    return TierSupport.gobjLocalTier.Bluetooth.PostAddProcessingBluetoothDevice(provider, tier.Messenger);
                case "WifiProfiles":
                    break;
                default:
                    // Grids not listed here return false.
                    RetVal = false;
                    break;
            }
            return RetVal;
        }
        
        public static bool CheckInsertedRecord(ref Itier tier, Itier delegateTier, ref Iprovider Provider, ref string GridID, ref int RecordNr)
        {
            // Field-change UI updates are turned off for the insert. The previous setting is
            // restored in the finally block, which runs even on the early returns. Only
            // WifiProfiles returns true.
            bool old = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                switch (GridID)
                {
                    case "WifiProfiles":
                        {
                            return true;
                        }
                    default:
                        {
                            return false;
                        }
                }
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = old;
            }
        }
    }
}
