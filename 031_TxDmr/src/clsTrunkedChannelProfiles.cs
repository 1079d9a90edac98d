/*
 * Keeps trunked channel profiles in two tables: a raw table with the profiles of every network,
 * and a virtual table with only the network being edited. The real network ID for an edit is found
 * in two steps: read the current network index, then use it as a record number into the network ID
 * tracker. OnPostRead and CopyRawToVirtual load one network's profiles into the virtual table, and
 * CopyVirtualToRaw writes them back by replacing that network's raw rows. Profile IDs come from
 * GetNextProfileId, which picks the lowest unused number. After a transfer, PostTransferProcessing
 * rebuilds the raw profiles from the source's channel blocks and links each block to a profile.
 */
using System;
using System.Collections.Generic;

using Microsoft.VisualBasic;
using XpaCore;
using Types;
using T8200;
using XpaCore.CommonTier.MptDmrTrunking;
using ComVectorLib1;

namespace TxDmr
{
    class clsTrunkedChannelProfiles
    {
        /// <summary>
        /// Fills in a profile record that already exists in the virtual table; with the default -1
        /// the last record is used. The record gets the current network's real ID and the lowest
        /// free profile ID. Its name comes from the label utility, which is given the profile label
        /// pattern and the record count.
        /// </summary>
        public void OnAddTrunkedChannelProfile(Itier tier, int newRecordNr = -1)
        {
            int newNetworkId = Convert.ToInt32(tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_CURRENT_MPT_NETWORK_ID].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1));
            // The current-network value is an index, not an ID: index 2 reads tracker record 2,
            // and that record's value is the network ID stored in profile rows.
            int realNetworkId = Convert.ToInt32(tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(newNetworkId));

            IdbItem dbmProfiles = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];

            if (newRecordNr == -1)
            {
                newRecordNr = dbmProfiles.RecordCount;            
            }

            dbmProfiles.Fields["DSDBM_MPT_TRK_PROFILES_NETWORK_ID"].set_ValueLong(newRecordNr, realNetworkId);

            // Passing the record itself as currentRecord keeps whatever ID it holds now out of the
            // search, so the record cannot block its own number.
            int newProfileId = GetNextProfileId(tier.CurrentProvider,true, -1, newRecordNr);
            dbmProfiles.Fields["DSDBM_MPT_TRK_PROFILE_ID"].set_ValueLong(newRecordNr, newProfileId);

            string newLabel = string.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, newProfileId);
            dbmProfiles.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].set_ValueString(newRecordNr,
                TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(dbmProfiles.RecordCount, tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir],
                        newLabel, "DSDBM_MPT_TRK_PROFILE_NAME", TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, newProfileId));
        }

        /// <summary>
        /// Returns the lowest positive profile ID not yet used. With useVirtual the whole virtual
        /// table counts, since it holds one network only. Otherwise only raw rows whose network ID
        /// equals networkId count. The row numbered currentRecord is skipped in both cases.
        /// </summary>
        private int GetNextProfileId(Iprovider provider, bool useVirtual = true, int networkId = -1, int currentRecord = -1)
        {
            int newProfileId = 0;

            int dbmItemToUse = useVirtual ? (int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir : (int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES;
            // The gap search below depends on these IDs coming back in ascending order.
            VLong profileIds = new VLong();

            //initialize as VLong() to get it sorted
            profileIds.Sorted = true;
            //initialize as VLong() to get it sorted

            for (int record = 1; record <= provider.Items[dbmItemToUse].RecordCount; record++)
            {
                if (useVirtual || provider.Items[dbmItemToUse].Fields["DSDBM_MPT_TRK_PROFILES_NETWORK_ID"].get_ValueLong(record) == networkId)
                {
                    if (record != currentRecord)
                    {
                        profileIds.Add(provider.Items[dbmItemToUse].Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(record));
                    }
                }
            }

            // Walks the sorted IDs and stops at the first hole. For IDs {1, 2, 4}, 4 is neither 3
            // nor 2, so 3 is returned. A repeated ID equals prevNum and is passed over, so {1, 1,
            // 2} gives 3.
            int prevNum = 0;
            for (int id = 0; id <= profileIds.Count - 1; id++)
            {
                if (profileIds[id] != (prevNum + 1) && profileIds[id] != prevNum)
                {
                    newProfileId = prevNum + 1;
                    break;
                }
                prevNum = profileIds[id];
            }

            // No hole was found, so the number after the highest ID is used, and an empty list
            // gives 1. A hole can never yield 0, because prevNum only ever takes accepted values
            // of 0 or more.
            if(newProfileId == 0)
            {
                newProfileId = prevNum + 1;
            }

            return newProfileId;
        }

        /// <summary>
        /// After a read, loads the first tracked network's profiles into the virtual table. When no
        /// trunked network exists, the virtual table is left as it is.
        /// </summary>
        public void OnPostRead(Iprovider provider)
        {
            if(!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            int networkId = Convert.ToInt32(provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1));

            CopyRawToVirtual(provider, networkId);
        }

        public void CopyRawToVirtual(Iprovider provider, int newNetworkId)
        {
            IdbItem rawItem = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES];

            IdbItem virtualItem = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];
            // Clearing first means the virtual table ends up with only the chosen network's rows,
            // with nothing left from a network selected earlier.
            virtualItem.EmptyItem(true);            

            rawItem.CopyToItemByFilterLong(virtualItem, "DSDBM_MPT_TRK_PROFILES_NETWORK_ID", newNetworkId);
        }

        /// <summary>
        /// Writes the edited virtual profiles back. The raw rows of the current network are
        /// removed, then the virtual rows are copied in with realNetworkId given for the network-ID
        /// field. Raw rows of other networks are not touched. Always returns true.
        /// </summary>
        public bool CopyVirtualToRaw(Itier tier)
        {
            IdbItem rawItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES];

            IdbItem virtualItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];

            int newNetworkId = Convert.ToInt32(tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_CURRENT_MPT_NETWORK_ID].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1));
            int realNetworkId = Convert.ToInt32(tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(newNetworkId));

            rawItem.EmptyItemByFilterLong("DSDBM_MPT_TRK_PROFILES_NETWORK_ID", realNetworkId, true);
            virtualItem.CopyToItemByFilter(rawItem, new string[] { "DSDBM_MPT_TRK_PROFILES_NETWORK_ID" }, new object[] { realNetworkId });

            return true;
        }

        /// <summary>
        /// Takes the label about to be stored in record lngRec. A duplicate label shows a warning
        /// and returns false. For a unique label, every virtual channel block showing the record's
        /// current name is switched to the new one. This works only while the profile record still
        /// holds the old name, so it must run before the new value is written.
        /// </summary>
        public bool OnChangeProfileLabel(Itier tier, string strValue, int lngRec)
        {
            bool isUnique = false;
            int[] ChannelUiItems = null;

            Iprovider provider = tier.CurrentProvider;

            isUnique = TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir],
                "DSDBM_MPT_TRK_PROFILE_NAME", strValue, lngRec);

            if (!isUnique)
            {
                string strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheTrunkedChannelProfileLabelMustBeUniquePleaseEnterADifferentLabel;
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
            }

            string oldLabel = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir].Fields["DSDBM_MPT_TRK_PROFILE_NAME"].get_ValueString(lngRec);
            //update trunked channel blocks section
            if (isUnique)
            {
                IdbField dbmTrunkedProfile = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir].Fields["DSDBM_MPT_TRK_PROFILE_NAME_UI"];
                // FindMatchesString fills ChannelUiItems with the record numbers whose display
                // name equals oldLabel.
                if (dbmTrunkedProfile.FindMatchesString(oldLabel, ref ChannelUiItems))
                {
                    for (int match = 0; match <= ChannelUiItems.Length - 1; match++)
                    {
                        dbmTrunkedProfile.set_ValueString(ChannelUiItems[match], strValue);
                    }
                }
            }
            //update trunked channel blocks section

            return isUnique;
        }

        /// <summary>
        /// Replaces the list contents with the virtual profile names, in record order.
        /// </summary>
        public void GetTrunkedProfileComboItems(Iprovider provider, List<string> xComboItems)
        {
            var trunkedProfiles = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];

            xComboItems.Clear();
            for (int i = 1; i <= trunkedProfiles.RecordCount; i++)
            {
                xComboItems.Add(trunkedProfiles.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].get_ValueString(i));
            }
        }

        /// <summary>
        /// Refuses to delete a profile that any virtual channel block of the same network uses,
        /// showing a warning and returning false. Otherwise it empties the raw profile rows with
        /// the same network and ID and returns true.
        /// </summary>
        public bool OnDeleteProfile(Itier tier, int recordNr)
        {
            var profilesItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];
            int profileId = Convert.ToInt32(profilesItem.Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(recordNr));
            int networkId = Convert.ToInt32(profilesItem.Fields["DSDBM_MPT_TRK_PROFILES_NETWORK_ID"].get_ValueLong(recordNr));

            var trunkedChannelBlocks = tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir];

            string[] fields = new string[] { "DSDBM_MPT_TRK_NETWORK_ID", "DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID" };
            object[] values = new object[] { networkId, profileId};
            // A nonzero result is the record number of the first block using this profile; 0 means
            // none.
            if (trunkedChannelBlocks.FindMatch(fields, values, MatchType.mtFirst) != 0)
            {
                var strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisProfileIsBeingUsedByOneOrMoreChannelsAndCannotBeDeleted;
                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                return false;
            }

            // values still holds networkId then profileId, in the same order as these new field
            // names.
            fields = new string[] { "DSDBM_MPT_TRK_PROFILES_NETWORK_ID", "DSDBM_MPT_TRK_PROFILE_ID" };
            tier.CurrentProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES].EmptyItemByFilter(fields, values);

            return true;
        }

        /// <summary>
        /// Before writing, raw profiles are ordered by network ID and then by profile ID.
        /// </summary>
        public void OnPreWrite(Iprovider provider)
        {
            IdbItem rawItem = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES];
            
            rawItem.SortValuesByField(new string[] { "DSDBM_MPT_TRK_PROFILES_NETWORK_ID", "DSDBM_MPT_TRK_PROFILE_ID" });
        }

        /// <summary>
        /// After a transfer, rebuilds the destination's raw profiles from the source's channel
        /// blocks. Each source block's key is its network ID plus 1, its bandwidth and its four
        /// sub-audible settings. Blocks with the same key share one profile, and a new profile is
        /// made for each new key until the network reaches the virtual table's MaxRecords. The
        /// destination block at the same record number is then pointed at that profile ID.
        /// </summary>
        public void PostTransferProcessing(Iprovider srcProvider, Iprovider destProvider, Itier tier)
        {
            int[] recNrs = null;
            bool bExceededAPL = false;
            int curEtsiId = 0;
            int curProfile = 0;

            IdbItem srcTrunkedBlock = srcProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS];
            IdbItem destTrunkedBlock = destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS];
            IdbItem destProfile = destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES];
            IdbItem destProfileVirtual = destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRK_PROFILES_vir];

            // The raw profiles are rebuilt from nothing, so any profiles the destination held
            // before are discarded.
            destProfile.EmptyItem(true);

            for (int blockRec = 1; blockRec <= srcTrunkedBlock.RecordCount; blockRec++)
            {
                bool addNew = true;
                // Source network IDs are shifted by one: a source block with network 2 is filed
                // under network 3 in the destination profiles.
                curEtsiId = srcTrunkedBlock.Fields["DSDBM_MPT_TRK_NETWORK_ID"].get_ValueLong(blockRec) + 1;

                string[] fieldNames = new string[] { "DSDBM_MPT_TRK_PROFILES_NETWORK_ID",
                    "DSDBM_MPT_TRK_BANDWIDTH", "DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE",
                    "DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE", "DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX",
                    "DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX" };

                    object[] values = new object[] { curEtsiId ,
                        srcTrunkedBlock.Fields["DSDBM_MPT_TRK_BANDWIDTH"].get_ValueLong(blockRec) ,
                        srcTrunkedBlock.Fields["DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE"].get_ValueLong(blockRec) ,
                        srcTrunkedBlock.Fields["DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE"].get_ValueLong(blockRec) ,
                        srcTrunkedBlock.Fields["DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX"].get_ValueLong(blockRec) ,
                        srcTrunkedBlock.Fields["DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX"].get_ValueLong(blockRec) };

                // recNrs receives the matching record numbers, and the first match's ID is reused.
                if (destProfile.FindMatches(fieldNames, values, ref recNrs))
                {
                    curProfile = destProfile.Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(recNrs[0]);
                }
                else //does not exist already
                {
                    fieldNames = new string[] { "DSDBM_MPT_TRK_PROFILES_NETWORK_ID" };
                    values = new object[] { curEtsiId };

                    if (destProfile.FindMatches(fieldNames, values, ref recNrs)) //does even some entries exist already
                    {
                        // Capacity check: if the network already has as many profiles as the
                        // virtual table allows, the block is linked to the network's first profile
                        // instead. bExceededAPL makes sure the warning is shown only once per
                        // transfer.
                        if (recNrs.Length >= destProfileVirtual.MaxRecords) //the max amount of profiles for this network already exist
                        {
                            curProfile = destProfile.Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(recNrs[0]);
                            addNew = false;
                            if (!bExceededAPL)
                            {
                                string sMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreTrunkedNetworksHaveTheMaximumNumberOfTrunkedProfilesAllowedAllRemainingTrunkedChannelBlocks;
                                tier.Messenger.MsgBox(sMessage, MsgBoxStyle.Exclamation);
                                bExceededAPL = true;
                            }
                        }
                    }

                    if (addNew)
                    {
                        destProfile.AddRecord();

                        // The new row is already added but currentRecord stays -1, so its present
                        // ID takes part in the search. Only rows of curEtsiId count.
                        curProfile = GetNextProfileId(destProvider, false, curEtsiId);

                        destProfile.Fields["DSDBM_MPT_TRK_PROFILE_ID"].set_ValueLong(destProfile.RecordCount, curProfile);
                        destProfile.Fields["DSDBM_MPT_TRK_PROFILES_NETWORK_ID"].set_ValueLong(destProfile.RecordCount, curEtsiId);
                        destProfile.Fields["DSDBM_MPT_TRK_BANDWIDTH"].set_ValueLong(destProfile.RecordCount, srcTrunkedBlock.Fields["DSDBM_MPT_TRK_BANDWIDTH"].get_ValueLong(blockRec));
                        destProfile.Fields["DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE"].set_ValueLong(destProfile.RecordCount, srcTrunkedBlock.Fields["DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE"].get_ValueLong(blockRec));
                        destProfile.Fields["DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE"].set_ValueLong(destProfile.RecordCount, srcTrunkedBlock.Fields["DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE"].get_ValueLong(blockRec));
                        destProfile.Fields["DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX"].set_ValueLong(destProfile.RecordCount, srcTrunkedBlock.Fields["DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX"].get_ValueLong(blockRec));
                        destProfile.Fields["DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX"].set_ValueLong(destProfile.RecordCount, srcTrunkedBlock.Fields["DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX"].get_ValueLong(blockRec));

                        destProfile.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].set_ValueString(destProfile.RecordCount, string.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, curProfile));
                    }
                }
                
                // Every branch above sets curProfile. It is written at the source's record number,
                // so the source and destination block lists must line up record for record.
                destTrunkedBlock.Fields["DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID"].set_ValueLong(blockRec, curProfile);
            }

            //we have to perform post-read processing manually here since we bypass normal save-read sequence            
            TierSupport.gobjLocalTier.SubAudSignalling.OnPostRead(tier);
            // Reloads the virtual profiles from the raw profiles just rebuilt, using the first
            // tracked network.
            OnPostRead(destProvider);
            // Fills each raw block's profile name from the rebuilt raw profiles, matched by
            // network and profile ID.
            TierSupport.gobjLocalTier.TrunkedChannels.SetProfileLabels(destProvider);

            //set the first network as current at the end
            curEtsiId = destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);
            // The virtual channel blocks are refilled with the raw blocks of the first tracked
            // network, which matches the virtual profiles loaded above.
            destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir].EmptyItem(true);
            destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS].CopyToItemByFilterLong(destProvider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_vir],
                "DSDBM_MPT_TRK_NETWORK_ID", curEtsiId);
            //set the first network as current at the end
        }

        /// <summary>
        /// Replaces the list with each tracked network ID as text, in tracker record order.
        /// </summary>
        public void GetNetworks(Iprovider provider, List<string> networks)
        {
            networks.Clear();
            var field = provider.Items[(int)dsdbm_items_main.item_DSDBM_MPT_NETWORK_IDTRACKER].Fields["DSDBM_MPT_NETWORK_IDTRACKER"];
            for (int i = 1; i <= field.RecordCount; ++i)
            {
                networks.Add(field.get_ValueLong(i).ToString());
            }
        }
    }
}
