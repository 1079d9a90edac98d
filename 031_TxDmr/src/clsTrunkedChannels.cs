/*
 * Edits and validates trunked channel blocks. Each block is a run of channel numbers from start to
 * stop, with its own Rx/Tx start frequency, spacing and profile. Like the profiles, blocks live in
 * a raw table for every network and a virtual table for the network being edited. To add a block,
 * call CanAddTrunkChannel first: it stores the lowest free channel number in SpareChannelId, which
 * OnAddTrunkedChannel then uses. ValidateTrunkedChannels checks the virtual blocks, repairs
 * hunting channels that fall outside every block, and replaces the current network's raw blocks
 * with the virtual ones. FinalValidate checks frequencies across all raw blocks.
 */
using System;
using System.Linq;

using Microsoft.VisualBasic;
using XpaCore;
using Types;
using T8200;
using XpaCore.CommonTier.MptDmrTrunking;
using ComVectorLib1;

namespace TxDmr
{
    class clsTrunkedChannels : MptDmrTrunkedChannels
    {
        /// <summary>
        /// Lowest free channel number found by the last CanAddTrunkChannel call;
        /// OnAddTrunkedChannel reads it.
        /// </summary>
        private int mSpareChannelId;

        /// <summary>
        /// Sets up a block record in the virtual table. With the default -1 the last record is
        /// treated as new: its spacing strings go through the Hz-to-kHz conversion, its frequencies
        /// are reformatted as MHz, and it takes the first virtual profile. In every case start and
        /// stop are both set to SpareChannelId, which gives a one-channel block. The record is also
        /// tagged with the current network's real ID.
        /// </summary>
        public void OnAddTrunkedChannel(Iprovider provider, int recordNr = -1)
        {
            IdbItem trunkedChannels = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];

            if (recordNr == -1)
            {
                recordNr = trunkedChannels.RecordCount;

                trunkedChannels.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].set_ValueString(recordNr ,CommonGlobals.ConvertHzTokHz(trunkedChannels.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].get_ValueString(recordNr)));
                trunkedChannels.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].set_ValueString(recordNr, CommonGlobals.ConvertHzTokHz(trunkedChannels.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].get_ValueString(recordNr)));
                
                double dVal = Convert.ToDouble(trunkedChannels.Fields["DSDBM_MPT_TRK_RX_FREQ_UI"].get_ValueString(recordNr));
                trunkedChannels.Fields["DSDBM_MPT_TRK_RX_FREQ_UI"].set_ValueString(recordNr, CommonGlobals.FormatMHz(dVal));
                dVal = Convert.ToDouble(trunkedChannels.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].get_ValueString(recordNr));
                trunkedChannels.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].set_ValueString(recordNr, CommonGlobals.FormatMHz(dVal));

                IdbItem trunkedProfiles = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];
                // Record 1 of the virtual profiles is the default profile for a new block; both
                // its ID and its name are copied.
                int profileId = Convert.ToInt32(trunkedProfiles.Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(1));
                string profile = trunkedProfiles.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].get_ValueString(1);

                trunkedChannels.Fields["DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID"].set_ValueLong(recordNr, profileId);
                trunkedChannels.Fields["DSDBM_MPT_TRK_PROFILE_NAME_UI"].set_ValueString(recordNr, profile);
            }

            trunkedChannels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].set_ValueLong(recordNr, SpareChannelId);
            trunkedChannels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].set_ValueLong(recordNr, SpareChannelId);

            int newNetworkId = Convert.ToInt32(provider.Items[(int)dsdbm_items_main.item_DSDBM_CURRENT_MPT_NETWORK_ID].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1));
            // Same two-step lookup as elsewhere: the current-network value is a record number into
            // the tracker, and the tracker's value is the network ID.
            newNetworkId = Convert.ToInt32(provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(newNetworkId));
            trunkedChannels.Fields["DSDBM_MPT_TRK_NETWORK_ID"].set_ValueLong(recordNr, newNetworkId);
        }

        /// <summary>
        /// Finds the lowest channel number, from 1 up to the start field's Max, that is not a
        /// block's start or stop and not inside any block's range. When all are taken, the loop
        /// ends with IDFound reset to true and nextID one past the range, so Max + 1 is returned.
        /// Example: Max 3 with one block 1–3 returns 4; with one block 2–3 it returns 1.
        /// </summary>
        private int FindSpareID(Iprovider provider)
        {
            int ID = 0;

            int nextID = 1;
            bool IDFound = true;

            IdbItem TrunkedBlocksVirtualItem = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];

            for (int xloop = 1; xloop <= System.Convert.ToInt32(TrunkedBlocksVirtualItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].Max); xloop++)
            {
                if (IDFound)
                {
                    // FindLong gives -1 when no record holds the value, so this branch runs only
                    // for a number that is not any block's start or stop.
                    if (TrunkedBlocksVirtualItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].FindLong(nextID) == -1 && TrunkedBlocksVirtualItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].FindLong(nextID) == -1)
                    {
                        // A number can still lie inside a block, so each block's inclusive range
                        // is checked, and one hit rejects the number.
                        for (int dbloop = 1; dbloop <= TrunkedBlocksVirtualItem.RecordCount; dbloop++)
                        {
                            if (nextID >= TrunkedBlocksVirtualItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(dbloop) && nextID <= TrunkedBlocksVirtualItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(dbloop))
                            {
                                IDFound = false;
                                break;
                            }
                            else
                            {
                                IDFound = true;
                            }
                        }
                    }
                    else
                    {
                        IDFound = false;
                    }
                }

                if (IDFound)
                    break;

                nextID = nextID + 1;
                IDFound = true;
            }

            if (IDFound)
            {
                ID = nextID;
            }

            return ID;
        }

        /// <summary>
        /// Checks the current network's virtual blocks and, if they pass, commits them to the raw
        /// table. Shows a message and returns false for a zero frequency, a stop below its start,
        /// an overlap, or a failed FCC check.
        /// </summary>
        public bool ValidateTrunkedChannels(Itier tier)
        {
            int prevStop = 0;

            string strMsg = string.Empty;

            IdbItem virtualItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];
            IdbItem rawItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS];

            int iCurrentNetwork = tier.CurrentProvider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
            iCurrentNetwork = Convert.ToInt32(tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].
                Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(iCurrentNetwork));

            // Sorting by start lets one pass find overlaps by comparing each start with the
            // previous stop. The grid is refreshed so it shows the new order.
            virtualItem.SortValuesByField(new string[] { "DSDBM_MPT_TRK_START_CHANNEL_UI" });
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI");

            int count = virtualItem.RecordCount;
            int rec = 1;
            while (rec <= count)
            {
                double rxFreq = Convert.ToDouble(virtualItem.Fields["DSDBM_MPT_TRK_RX_FREQ_UI"].get_ValueString(rec));
                double txFreq = Convert.ToDouble(virtualItem.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].get_ValueString(rec));
                if (rxFreq == 0 || txFreq == 0)
                {
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.PleaseEnterAValidTxAndRxFrequencyForEachTrunkedChannel;
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    return false;
                }

                var start = virtualItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(rec);
                var stop = virtualItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(rec);

                if (stop < start)
                {
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ChannelWithStart_Tk0_HasAStopWhichIsSmallerThenItsStart;
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, start.ToString());
                    return false;
                }

                // prevStop starts at 0, so a start of 0 or below also counts as an overlap.
                // Example: blocks 1–5 then 5–8 fail, because start 5 is not above 5, while 1–5
                // then 6–8 pass.
                if (start <= prevStop)
                {
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ChannelWithStart_Tk0_OverlapsWithAnotherBlock;
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, start.ToString());
                    return false;
                }

                prevStop = stop;
                ++rec;
            }

            // Runs after the sort, so a lone orphaned hunting channel is moved to the lowest block
            // start.
            FixOrphanedHuntingChannels(tier);

            if (!TierSupport.gobjLocalTier.Compliance.EnsureTrunkedBlocksAreFccCompliant(dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir,
                tier.CurrentProvider, tier.Messenger))
            {
                return false;
            }

            // The current network's raw blocks are replaced by all the virtual blocks; raw blocks
            // of other networks stay.
            rawItem.EmptyItemByFilterLong("DSDBM_MPT_TRK_NETWORK_ID", iCurrentNetwork, false);
            virtualItem.CopyToItem(rawItem);

            return true;
        }

        /// <summary>
        /// Checks every raw block, across all networks, for a zero Rx or Tx start frequency. The
        /// first one found shows a message and returns false.
        /// </summary>
        public bool FinalValidate(Itier tier)
        {
            IdbItem rawItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS];

            foreach (int recNr in rawItem.RecordNumbers)
            {
                if (Convert.ToDouble(rawItem.Fields["DSDBM_MPT_TRK_RX_FREQ_UI"].get_ValueString(recNr)) == 0 || 
                    Convert.ToDouble(rawItem.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].get_ValueString(recNr)) == 0)
                {
                    string strMsg = TerminalSupportSoftwareResources.Properties.Resources.StartTxAndRxFrequencyCannotBeZero;
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Collects hunting-channel records whose channel lies in no virtual block, then removes
        /// them. Records are deleted from the highest number down so earlier record numbers stay
        /// valid. A last remaining record is not deleted but moved to the first virtual block's
        /// start channel. If anything changed, a message is shown and the virtual hunting data is
        /// copied to raw.
        /// </summary>
        private void FixOrphanedHuntingChannels(Itier tier)
        {
            VLong recordsToDelete = new VLong();
            bool haveDeletedRecords = false;

            IdbItem huntChannelRawItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_HUNT_CHANNEL_GRP_vir];
            for (int rec = 1; rec <= huntChannelRawItem.RecordCount; ++rec)
            {
                int channelId = Convert.ToInt32(huntChannelRawItem.Fields["DSDBM_MPT_HUNT_CHANNEL_IDT"].get_ValueLong(rec));
                if (!IsChannelIdInABlock(tier, channelId))
                {
                    recordsToDelete.Add(rec);
                }
            }

            for (int iLoop = recordsToDelete.Count() - 1; iLoop >= 0; iLoop--)
            {
                int rec = recordsToDelete[iLoop];
                
                if(huntChannelRawItem.RecordCount > 1)
                {
                    huntChannelRawItem.DeleteRecord(rec);
                }
                else
                {
                    huntChannelRawItem.Fields["DSDBM_MPT_HUNT_CHANNEL_IDT"].set_ValueLong(rec,
                        tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir].Fields
                        ["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(1));
                }

                haveDeletedRecords = true;
            }
            if (haveDeletedRecords)
            {
                string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreHuntingChannelsAreNoLongerValidAndHaveBeenRemovedOrModified;
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information);
                modCommonHuntingParams.CopyVirtualHuntingItemToRaw(tier);
            }
        }

        /// <summary>
        /// True when channelId lies inside any virtual block's start-to-stop range, both ends
        /// included.
        /// </summary>
        private bool IsChannelIdInABlock(Itier tier, int channelId)
        {
            IdbItem trunkedChannels = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];
            for (int blocRec = 1; blocRec <= trunkedChannels.RecordCount; ++blocRec)
            {
                if (channelId >= trunkedChannels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(blocRec) && 
                    channelId <= trunkedChannels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(blocRec))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// True when the block spans more than one channel, that is, when start differs from stop.
        /// A startId or stopId of -1 means the value is read from the record, so a value not yet
        /// stored can be tested.
        /// </summary>
        public bool SpacingFieldEnableState(Itier tier, int recordNr, int startId = -1, int stopId = -1)
        {
            var trunkedChannels = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];

            if (startId == -1)
            {
                startId = Convert.ToInt32(trunkedChannels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(recordNr));
            }

            if (stopId == -1)
            {
                stopId = Convert.ToInt32(trunkedChannels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(recordNr));
            }

            return startId != stopId;
        }

        /// <summary>
        /// Must run before OnAddTrunkedChannel, because it stores the lowest free channel in
        /// SpareChannelId. FindSpareID returns one past the start field's Max when no channel is
        /// free, and this comparison against the stop field's Max catches that.
        /// </summary>
        public bool CanAddTrunkChannel(Itier tier)
        {
            SpareChannelId = FindSpareID(tier.CurrentProvider);

            if (SpareChannelId > tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir].Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].Max)
            {
                string strMsg = TerminalSupportSoftwareResources.Properties.Resources.NoMoreChannelsAvailableToAdd;
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        private int SpareChannelId
        {
            get { return mSpareChannelId; }
            set { mSpareChannelId = value; }
        }

        /// <summary>
        /// Checks that the last channel's Rx and Tx frequencies of block recordNr stay inside the
        /// band, with 10 MHz of slack on each side. A start or stop of -1 is read from the record.
        /// A negative block size or a zero start frequency returns true without checking.
        /// </summary>
        public bool ValidateStopFrequencies(Itier tier, int recordNr, int start = -1, int stop = -1)
        {
            //get block frequencies
            int fLowRx = 0;
            int fHighRx = 0;
            int fLowTx = 0;
            int fHighTx = 0;
            string channelGroupName = string.Empty;
            string strMsg = string.Empty;

            var trunkedChannels = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];

            if (start == -1)
            {
                start = Convert.ToInt32(trunkedChannels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(recordNr));
            }

            if (stop == -1)
            {
                stop = Convert.ToInt32(trunkedChannels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(recordNr));
            }

            double fRxFreqStart = Convert.ToDouble(trunkedChannels.Fields["DSDBM_MPT_TRK_RX_FREQ_UI"].get_ValueString(recordNr));
            double fTxFreqStart = Convert.ToDouble(trunkedChannels.Fields["DSDBM_MPT_TRK_TX_FREQ_UI"].get_ValueString(recordNr));
            double fRxChannelSpacing = Convert.ToDouble(trunkedChannels.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].get_ValueString(recordNr));
            double fTxChannelSpacing = Convert.ToDouble(trunkedChannels.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].get_ValueString(recordNr));

            // The band limits come back as whole numbers, and the division below treats them as
            // Hz.
            tier.ProviderOwner.GetCurrentFrequencyRanges(ref fLowRx, ref fHighRx, ref fLowTx, ref fHighTx, ref channelGroupName);

            //convert to whole MHz
            fLowRx = fLowRx / 1000000;
            // Integer division truncates, so 136,500,000 becomes 136.
            fHighRx = fHighRx / 1000000;

            fLowTx = fLowTx / 1000000;
            fHighTx = fHighTx / 1000000;
            //convert to whole MHz

            int blockSize = stop - start + 1;

            // blockSize counts channels inclusively: start 10 and stop 19 give 10. It is negative
            // only when stop is below start minus one.
            if (blockSize < 0)
            {
                //we are dealing with some form of corrupted test case data (or we have twisted it internally)
                return true;
            }

            // Zero frequencies are rejected later by ValidateTrunkedChannels and FinalValidate,
            // not here.
            if (fRxFreqStart == 0 || fTxFreqStart == 0)
            {
                return true;
            }
            
            // Spacing is divided by 1000 to turn kHz into MHz. Start 150.0, spacing 12.5 and 10
            // channels give 150.0 + 12.5 × 10 / 1000 = 150.125.
            double fRxFreqStop = fRxFreqStart + fRxChannelSpacing * blockSize / 1000d;
            double fTxFreqStop = fTxFreqStart + fTxChannelSpacing * blockSize / 1000d;

            // With a 136–174 MHz band, any stop from 126 to 184 MHz passes.
            if (fRxFreqStop < fLowRx - 10 || fRxFreqStop > fHighRx + 10)
            {
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredWillCauseOneOrMoreChannelRxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0;
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, CommonGlobals.FormatMHz(fLowRx), CommonGlobals.FormatMHz(fHighRx));
                return false;
            }

            if (fTxFreqStop < fLowTx - 10 || fTxFreqStop > fHighTx + 10)
            {
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredWillCauseOneOrMoreChannelTxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0;
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, CommonGlobals.FormatMHz(fLowTx), CommonGlobals.FormatMHz(fHighTx));
                return false;
            }

            return true;
        }

        /// <summary>
        /// Links block recordNr to the profile whose name equals value; the ID is written only when
        /// it is not -1. Always returns true.
        /// </summary>
        public bool OnChangeTrunkedProfile(Itier tier, object value, int recordNr)
        {
            Iprovider provider = tier.CurrentProvider;
            var trunkedChannels = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];
            var trunkedProfiles = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];

            int rec = trunkedProfiles.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].FindString(Convert.ToString(value));
            int profileId = Convert.ToInt32(trunkedProfiles.Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(rec));

            if (profileId != -1)
            {
                trunkedChannels.Fields["DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID"].set_ValueLong(recordNr, profileId);
            }

            return true;
        }

        /// <summary>
        /// For every raw block across all networks, looks up the raw profile with the block's
        /// network ID and profile ID, then copies that profile's name into the block's display
        /// field.
        /// </summary>
        public void SetProfileLabels(Iprovider provider)
        {
            string label = string.Empty;
            var trunkedChannels = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS];
            for (int recNr = 1; recNr <= trunkedChannels.RecordCount; recNr++)
            {
                int networkId = Convert.ToInt32(trunkedChannels.Fields["DSDBM_MPT_TRK_NETWORK_ID"].get_ValueLong(recNr));
                int trunkProfileId = Convert.ToInt32(trunkedChannels.Fields["DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID"].get_ValueLong(recNr));

                var trunkedProfiles = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES];

                string[] names = new string[] { "DSDBM_MPT_TRK_PROFILES_NETWORK_ID", "DSDBM_MPT_TRK_PROFILE_ID" };

                int recordNum = trunkedProfiles.FindMatch(names, new object[] { networkId, trunkProfileId }, MatchType.mtFirst);

                // A result of 0 means no profile matched.
                if (recordNum != 0)
                {
                    label = trunkedProfiles.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].get_ValueString(recordNum);
                }

                trunkedChannels.Fields["DSDBM_MPT_TRK_PROFILE_NAME_UI"].set_ValueString(recNr, label);
            }
        }
    }
}
