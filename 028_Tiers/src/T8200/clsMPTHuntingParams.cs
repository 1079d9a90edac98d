/*
 * Keeps the MPT normal hunt channel records and non-applicable channel range records in step with
 * the selected MPT network. After a read, each record's network ID is raised by one and the
 * records for the tracker's first network are copied into alias items. Before a write, the IDs are
 * lowered by one again and the records are sorted by network ID. Changing network rebuilds the
 * aliases by emptying them and copying the matching records. The add callbacks pick a default
 * channel for the new alias row and tag the newest parameter record with the current network's ID.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.T8200
{
    internal class clsMPTHuntingParams
    {
        #region OnChangeMPTNetwork

        public void OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkID, bool blnIs9300 = false)
        {
            Iprovider prov = objTier.CurrentProvider;
            IdbItem mptChans = prov.Items["DSDBM_MPT_Chans"];
            IdbItem mptChansAlias = prov.Items["DSDBM_MPT_CHANS_ALIAS"];
            // Emptying first leaves the alias holding only the records copied for the new network,
            // not those of the previous one.
            mptChansAlias.EmptyItem(true);

            mptChans.CopyToItemByFilterLong(mptChansAlias, "DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngNewMPTNetworkID);

            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_HUNT_CHANNEL_IDT");
            // When blnIs9300 is true, the non-applicable range alias is left as it is and its grid
            // is not refreshed; callers that omit the argument get the full refresh.
            if (blnIs9300 == false)
            {
                IdbItem mptNonChans = prov.Items["DSDBM_MPT_NON_APPLICABLE_CHANNEL_RANGE"];
                IdbItem mptNonChansAlias = prov.Items["DSDBM_MPT_NON_CHANS_ALIAS"];
                mptNonChansAlias.EmptyItem(true);
                mptNonChans.CopyToItemByFilterLong(mptNonChansAlias, "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngNewMPTNetworkID);

                objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT");
            }
        }

        #endregion OnChangeMPTNetwork

        #region OnPostRead

        public void OnPostRead(Itier objTier)
        {
            // With no trunked network the IDs are not incremented. OnPreWrite makes the same check
            // before decrementing, so a read followed by a write returns the stored IDs unchanged.
            if(TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) == false)
            {
                return;
            }

            Iprovider prov = objTier.CurrentProvider;
            int lngMPTNetworkID;

            lngMPTNetworkID = prov.Items["DSDBM_MPT_Network_Tracker"].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);

            IdbItem mptChans = prov.Items["DSDBM_MPT_Chans"];
            IdbItem mptChansAlias = prov.Items["DSDBM_MPT_CHANS_ALIAS"];

            // Increment the network ID of all records
            IdbField fldMPTChansNetworkID = mptChans.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID"];
            // Every record is raised by one: a stored 0 becomes 1 here and goes back to 0 in
            // OnPreWrite.
            for (int lngRec = 1; lngRec <= fldMPTChansNetworkID.RecordCount; lngRec++)
            {
                fldMPTChansNetworkID.set_ValueLong(lngRec, (fldMPTChansNetworkID.get_ValueLong(lngRec) + 1));
            }
            mptChansAlias.EmptyItem(true);
            mptChans.CopyToItemByFilterLong(mptChansAlias, "DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngMPTNetworkID);

            // 9300 doesn't have this item
            if (prov.Items.Exists("DSDBM_MPT_NON_APPLICABLE_CHANNEL_RANGE"))
            {
                // This item exists only for non-9300 data, so its IDs are shifted and copied only
                // when it is present, using the same network as the hunt channels.
                IdbItem mptNonChans = prov.Items["DSDBM_MPT_NON_APPLICABLE_CHANNEL_RANGE"];
                IdbItem mptNonChansAlias = prov.Items["DSDBM_MPT_NON_CHANS_ALIAS"];

                IdbField fldMPTNonApplChansNetworkID = mptNonChans.Fields["DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID"];
                for (int lngRec = 1; lngRec <= fldMPTNonApplChansNetworkID.RecordCount; lngRec++)
                {
                    fldMPTNonApplChansNetworkID.set_ValueLong(lngRec, (fldMPTNonApplChansNetworkID.get_ValueLong(lngRec) + 1));
                }

                mptNonChansAlias.EmptyItem(true);
                mptNonChans.CopyToItemByFilterLong(mptNonChansAlias, "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngMPTNetworkID);
            }
        }

        #endregion OnPostRead

        #region OnPreWrite

        public void OnPreWrite(Itier objTier)
        {
			Iprovider prov = objTier.CurrentProvider;

            // Both the parameter item and its alias must exist; otherwise the item is neither
            // shifted nor sorted.
            if(prov.Items.Exists("DSDBM_MPT_Chans") && prov.Items.Exists("DSDBM_MPT_CHANS_ALIAS"))
            {
                IdbItem mptChans = prov.Items["DSDBM_MPT_Chans"];

                // MPT Network ID Field on DSDBM_MPT_Chans Item
                IdbField fldMPTChansNetworkID = mptChans.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID"];
                // Reverses the post-read increment, made only where a trunked network exists, and
                // sorts so each network's channels are contiguous on file.
                if (TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(prov))
                {
                    for (int lngRec = 1; lngRec <= fldMPTChansNetworkID.RecordCount; lngRec++)
                    {
                        fldMPTChansNetworkID.set_ValueLong(lngRec, (fldMPTChansNetworkID.get_ValueLong(lngRec) - 1));
                    }
                }

                mptChans.SortValuesByField("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID");
            }

			if(prov.Items.Exists("DSDBM_MPT_NON_APPLICABLE_CHANNEL_RANGE") && prov.Items.Exists("DSDBM_MPT_NON_CHANS_ALIAS"))
			{
				IdbItem mptNonAppChansItem = prov.Items["DSDBM_MPT_NON_APPLICABLE_CHANNEL_RANGE"];

				// MPT Network ID Field on DSDBM_MPT_Non Applicable Chans Item
				IdbField fldMPTNonApplChansNetworkID = mptNonAppChansItem.Fields["DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID"];
				if (TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(prov))
				{
					for (int lngRec = 1; lngRec <= fldMPTNonApplChansNetworkID.RecordCount; lngRec++)
					{
						fldMPTNonApplChansNetworkID.set_ValueLong(lngRec, (fldMPTNonApplChansNetworkID.get_ValueLong(lngRec) - 1));
					}
				}

				mptNonAppChansItem.SortValuesByField("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID");
			}
		}

        #endregion OnPreWrite

        #region OnPostAddNormalHuntChan

        /// <summary>
        /// Fills in the row just added to the alias, which is its last record, and stamps the
        /// network ID on the last record of DSDBM_MPT_Chans. It always returns true.
        /// </summary>
        public bool OnPostAddNormalHuntChan(Itier objTier, Iprovider objProvider)
        {
            IdbItem mptChansAlias = objProvider.Items["DSDBM_MPT_CHANS_ALIAS"];

            int recordCount = mptChansAlias.RecordCount;

            List<string> lstItems = new List<string>();

            // The trunk start channel is written first, so the new row holds a value while the
            // combo list is built. It stays the fallback if no choice is found.
            int lngStartChan = ((IdbItem)(objProvider.Items["DSDBM_TRUNKED_PARAMETERS"])).Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(1);
            mptChansAlias.Fields["DSDBM_MPT_HUNT_CHANNEL_IDT"].set_ValueLong(recordCount, lngStartChan);
            // For non-DMR tiers the list loses the Undefined entry and every channel already held
            // by an alias row, including the new row's start channel, and the first remaining
            // entry is used. For example, with start 10, rows holding 10 and 12, and a list of
            // Undefined, 10, 11, 12, only 11 is left and the new row gets 11. For DMR tiers the
            // first listed entry is taken as it is.
            if (objTier.ProviderOwner.GetComboItemsByUIID(objProvider, "DSDBM_MPT_HUNT_CHANNEL_IDT", recordCount, lstItems) == true)
            {
                if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName) == false)
                {
                    // Remove the undefined item from the list
                    if (lstItems[0] == "Undefined")
                    {
                        lstItems.RemoveAt(0);
                    }
                    for (int i = 1; i <= recordCount; i++)
                    {
                        if (lstItems.Count > 0)
                        {
                            int lngIndex = lstItems.IndexOf(mptChansAlias.Fields["DSDBM_MPT_HUNT_CHANNEL_IDT"].get_ValueLong(i).ToString());
                            if (lngIndex != -1)
                            {
                                lstItems.RemoveAt(lngIndex);
                            }
                        }
                    }
                }

                if (lstItems.Count > 0)
                {
                    lngStartChan = Convert.ToInt32(lstItems[0]);
                }
            }

			objProvider.get_Field("DSDBM_MPT_HUNT_CHANNEL_IDT").set_ValueLong(recordCount, lngStartChan);

            // Copy data to the parameter item
            Iprovider prov = objTier.CurrentProvider;
            IdbItem mptChans = prov.Items["DSDBM_MPT_Chans"];

            // The current network index is a record number into the tracker, whose ID field at
            // that record gives the network ID. That ID is written to the newest DSDBM_MPT_Chans
            // record.
            int lntCurrMPTNetworkRec = prov.Items["DSDBM_CURRENT_MPT_NETWORK_Index"].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int lngMPTNetworkID = prov.Items["DSDBM_MPT_NETWORK_TRACKER"].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(lntCurrMPTNetworkRec);

            IdbField mptNetworkField = mptChans.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID"];
            mptNetworkField.set_ValueLong(mptNetworkField.RecordCount, lngMPTNetworkID);

            return true;
        }

        #endregion OnPostAddNormalHuntChan

        #region OnPostAddNonApplicableChan

        /// <summary>
        /// Gives the new non-applicable range a one-channel default, with FROM equal to TO. It
        /// always returns true.
        /// </summary>
        public bool OnPostAddNonApplicableChan(Itier objTier, Iprovider objProvider)
        {
            int lngStartChan = 0;
            int recordCount = objProvider.Items["DSDBM_MPT_NON_CHANS_ALIAS"].RecordCount;

            // The first row starts at the trunk start channel. Later rows start one past the
            // previous row's TO channel, capped at the last stop channel value. For example, a
            // previous TO of 25 with stop 30 gives 26, and a previous TO of 30 gives 31, capped to
            // 30.
            if (recordCount == 1)
            {
                lngStartChan = objProvider.get_Field("DSDBM_MPT_TRK_START_CHANNEL_UI").get_ValueLong(1);
            }
            else
            {
                lngStartChan = objProvider.get_Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").get_ValueLong(recordCount - 1) + 1;
                IdbField fldPrd = objProvider.Items["DSDBM_TRUNKED_PARAMETERS"].Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"];
                int lngMptprdids = fldPrd.get_ValueLong(fldPrd.RecordCount);
                lngStartChan = (lngStartChan > lngMptprdids ? lngMptprdids : lngStartChan);
            }

            objProvider.get_Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").set_ValueLong(recordCount, lngStartChan);
            objProvider.get_Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").set_ValueLong(recordCount, lngStartChan);

            // Copy data to the parameter item
            Iprovider prov = objTier.CurrentProvider;
            IdbItem mptChans = prov.Items["DSDBM_MPT_NON_APPLICABLE_CHANNEL_RANGE"];

            // Same lookup as for hunt channels: the current index selects the tracker record whose
            // network ID is stamped on the newest range record.
            int lntCurrMPTNetworkRec = prov.Items["DSDBM_CURRENT_MPT_NETWORK_Index"].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int lngMPTNetworkID = prov.Items["DSDBM_MPT_NETWORK_TRACKER"].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(lntCurrMPTNetworkRec);

            IdbField mptNetworkField = mptChans.Fields["DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID"];
            mptNetworkField.set_ValueLong(mptNetworkField.RecordCount, lngMPTNetworkID);

            return true;
        }

        #endregion OnPostAddNonApplicableChan

        #region OnAddNormalHuntChannel

        /// <summary>
        /// Asks for the combo choices for record 1. An empty list means no channel is free, so the
        /// add is refused with a warning.
        /// </summary>
        public bool OnAddNormalHuntChannel(Itier tier)
        {
            List<string> lstItems = new List<string>();
            modComboItems.GetComboItemsByUIID(tier, tier.CurrentProvider, "DSDBM_MPT_HUNT_CHANNEL_IDT", 1, lstItems);
            if (lstItems.Count == 0)
            {
                string strMessage = Resources.CannotAddANormalHuntChannelAsAllChannelAreInUse;
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);

                return false;
            }
            return true;
        }

        #endregion OnAddNormalHuntChannel
    }
}
