using System;

using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Garteno.DataSchema;
using XpaCore;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Manages Trunked Networks.
    /// </summary>
    public class TrunkedNetworks : T8200.clsMptBase
    {
        /// <summary>
        /// Maps items to fields, to be used when incrementing the record number for a new network.
        /// </summary>
        private IDictionary<dsdbm_items_main, string> _rawMappings;
        
        /// <summary>
        /// Records to be ignored when adding a new network.
        /// </summary>
        private IList<dsdbm_items_main> _rawDoNotAddRecordOnAddNetwork;

        private IList<dsdbm_items_main> _rawDoNotSortRecords;
        
        /// <summary>
        /// Maps virtual items to fields, to be used when incrementing the record number for a new network.
        /// </summary>
        private IDictionary<dsdbm_items_main, string> _virtualMappings;

        /// <summary>
        /// Filter by item of type Func<Types.IdbItem,record,bool>.
        /// </summary>
        private IDictionary<int, Func<Types.IdbItem,int,bool>> _networkIdFilter;

        /// <summary>
        /// Initialise this object.
        /// </summary>
        public TrunkedNetworks()
        {
            _rawMappings = new Dictionary<dsdbm_items_main, string>();
            _rawDoNotAddRecordOnAddNetwork = new List<dsdbm_items_main>();
            _rawDoNotSortRecords = new List<dsdbm_items_main>();

            _virtualMappings = new Dictionary<dsdbm_items_main, string>();

            _networkIdFilter = new Dictionary<int, Func<Types.IdbItem, int, bool>>();

            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_TRK_PROFILES, "DSDBM_MPT_TRK_PROFILES_NETWORK_ID");
            _virtualMappings.Add(dsdbm_items_main.DSDBM_MPT_TRK_PROFILES_TRUNKED, "DSDBM_MPT_TRK_PROFILES_NETWORK_ID");

            _rawMappings.Add(dsdbm_items_main.DSDBM_WORKGROUPS, "DSDBM_WORKGROUPS_NETWORK_ID");
            _virtualMappings.Add(dsdbm_items_main.DSDBM_WORKGROUPS_TRUNKED, "DSDBM_WORKGROUPS_NETWORK_ID");
            // Record 1 is skipped by the read and write id adjustment, so its network id field is
            // never shifted.
            _networkIdFilter.Add((int)dsdbm_items_main.DSDBM_WORKGROUPS, (i, r) => r != 1);

            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_ZONES, "DSDBM_MPT_DMR_ZONES_NETWORK_ID");
            _virtualMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_ZONES_TRUNKED, "DSDBM_MPT_DMR_ZONES_NETWORK_ID");
            // As for workgroups, record 1 is excluded from the network id adjustment.
            _networkIdFilter.Add((int)dsdbm_items_main.DSDBM_MPT_DMR_ZONES, (i, r) => r != 1);

            _rawMappings.Add(dsdbm_items_main.DSDBM_MATRIX, "DSDBM_MATRIX_NETWORK_ID");
            // Matrix records are mapped for id renumbering and deletion, but no record is added
            // when a network is added.
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_MATRIX);
            _virtualMappings.Add(dsdbm_items_main.DSDBM_MATRIX_TRUNKED, "DSDBM_MATRIX_NETWORK_ID");

            //Added to accommodate 2 Way - Trunked [Network]x1 v1.1 feature
            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED, "DSDBM_MPT_DMR_NETWORK_ID_TRUNKED");

            // Added DM-16W screens.
            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_16_WAY, "DSDBM_MPT_DMR_16_WAY_NETWORK_ID");
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_MPT_DMR_16_WAY);
            // Only 16-way records whose DSDBM_16_WAY_RECORD_TYPE is 1 carry a network id. The
            // other records are left alone by the read and write id adjustment.
            _networkIdFilter.Add((int)dsdbm_items_main.DSDBM_MPT_DMR_16_WAY, (i, r) => i.Fields["DSDBM_16_WAY_RECORD_TYPE"].get_ValueLong(r) == 1);
            _virtualMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED, "DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED");


            _rawMappings.Add(dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY, "DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID");
            _rawMappings.Add(dsdbm_items_main.DSDBM_DMR_CALL_OPTIONS, "DSDBM_DMR_CALL_OPTIONS_NETWORK_ID");
            _rawMappings.Add(dsdbm_items_main.DSDBM_DMR_CRYPTO, "DSDBM_DMR_CRYPTO_NETWORK_ID");
            _rawMappings.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID");
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY);
            // Address book entries are neither added per network nor sorted before write, so their
            // stored record order is kept.
            _rawDoNotSortRecords.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY);

            _rawMappings.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY_AUTODIAL, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID");
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY_AUTODIAL);
            _rawDoNotSortRecords.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY_AUTODIAL);

            // Added Analogue Reporting
            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_ANN_INTER_PREFIX_FLEET, "DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID"); // Raw.
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_MPT_ANN_INTER_PREFIX_FLEET);
            _virtualMappings.Add(dsdbm_items_main.DSDBM_MPT_ANN_INTER_PREFIX_FLEET_TRUNKED, "DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID");
        }

        /// <summary>
        /// This method should be called whenever the trunked network has been changed.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="newMptNetworkRecord"></param>
        public void OnChangeTrunkedNetwork(Types.Itier tier, int newMptNetworkRecord)
        {
            // Record 0 means there is no network to switch to, so nothing is copied.
            if (newMptNetworkRecord == 0)
            {
                return;
            }

            // The id tracker value, not the record number, is the key that dependent items store
            // in their network id fields.
            int networkId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(newMptNetworkRecord);

            // Copy original trunked items to virtual ones
            TierSupport.gobjLocalTier.TrunkedChannelProfiles.CopyRawToVirtual(tier.CurrentProvider, networkId);

            TierSupport.gobjLocalTier.Matrix.OnChangeTrunkedNetwork(tier.CurrentProvider, networkId);

            //  Copy 3-Way Selectors for trunked network
            if(CommonGlobals.IsPortable(tier))
            {
                TierSupport.gobjLocalTier.TrunkedSelectors.OnChangeTrunkedNetworkAndRefresh(tier, networkId);
            }

            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.OnChangeTrunkedNetwork(tier, networkId);

            // The steps below all key off networkId. The virtual copies are refreshed from the raw
            // items for the selected network.
            TierSupport.gobjLocalTier.Ann.CopyInterPrefixLookupToVirtual(tier.CurrentProvider, tier.Messenger, networkId);

        }

        /// <summary>
        /// This method should be called whenever a network Id has been changed. This should be signaled from the MPT networks Tier.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="newMptNetworkId"></param>
        /// <param name="recordNumber"></param>
        public void OnChangeTrunkedNetworkId(Types.Itier tier, int newMptNetworkId, int recordNumber)
        {
            // Network Identity Tracker
            int oldMptNetworkId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber);

            Types.Iprovider objProvider = tier.CurrentProvider;

            // Every mapped raw item that exists has each field holding the old id rewritten to the
            // new id. Items absent from this provider are skipped.
            foreach (dsdbm_items_main item in _rawMappings.Keys)
            {
                if (objProvider.Items.Exists((int) item))
                {
                    objProvider.Items[(int) item].Fields[_rawMappings[item]].ReplaceLong(oldMptNetworkId, newMptNetworkId);
                }
            }

            // The virtual items use the same fields as the raw ones, so they are renamed the same
            // way to stay consistent.
            foreach (dsdbm_items_main item in _virtualMappings.Keys)
            {
                if (objProvider.Items.Exists((int)item))
                {
                    objProvider.Items[(int)item].Fields[_virtualMappings[item]].ReplaceLong(oldMptNetworkId, newMptNetworkId);   
                }
            }
        }

        /// <summary>
        /// This should be called as part of the XMP post read function. It increments the network id field of each record by one for each item as necessary.
        /// </summary>
        /// <param name="provider"></param>
        public void OnPostRead(Types.Iprovider provider)
        {
            foreach (dsdbm_items_main i in _rawMappings.Keys)
            {
                if (provider.Items.Exists((int)i))
                {
                    Func<Types.IdbItem, int, bool> filter = null;
                    //if the item has a filter
                    if (_networkIdFilter.ContainsKey((int)i))
                    {   //assign it to the local variable
                        filter = _networkIdFilter[(int)i];
                    }
                    //get the item using its enumeration
                    Types.IdbItem item = provider.Items[(int)i];
                    //iterate over the records of the item
                    for (int record = 1; record <= item.RecordCount; record++)
                    {   //if there is no filter or the record passes the filter
                        if (filter == null || filter(item,record))
                        {   //increment the network id field of the record by one
                            // Read adds 1 to each network id that passes the filter, and
                            // OnPreWrite subtracts the same 1 before writing. The two filters must
                            // stay identical, or ids drift by one on every read/write round trip.
                            item.Fields[_rawMappings[i]].set_ValueLong(record, item.Fields[_rawMappings[i]].get_ValueLong(record) + 1);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// This should be called as part of the XMP pre-write function, decrementing the network id by one for valid items as part of the CPS-1030 decrement by one protocol..
        /// To be used with <seealso cref="OnPostRead"/>
        /// Sorting needs to occur after mapping fields are decremented, i.e. For MTP Networks Sorting, must be done after DSDBM_MPT_DMR_NETWORK_ID_TRUNKED etc.
        /// </summary>
        /// <param name="provider"></param>
        public void OnPreWrite(Types.Iprovider provider)
        {
            foreach (dsdbm_items_main i in _rawMappings.Keys)
            {   //where the item exists
                if (provider.Items.Exists((int)i))
                {
                    Func<Types.IdbItem, int, bool> filter = null;
                    //if the item has a filter
                    if (_networkIdFilter.ContainsKey((int)i))
                    {   //assign it to the local variable
                        filter = _networkIdFilter[(int) i];
                    }
                    //get the item using its enumeration
                    Types.IdbItem item = provider.Items[(int)i];
                    //cache the field
                    Types.IdbField field = item.Fields[_rawMappings[i]];
                    //iterate over the records
                    for (int record = 1; record <= item.RecordCount; record++)
                    {   //if there is no filter or the record passes the filter
                        if (filter == null || filter(item,record))
                        {   //decrement the network id field by one
                            // Ids are decremented before sorting. Sorting on the adjusted value
                            // keeps records ordered by the id the radio will see.
                            field.set_ValueLong(record, field.get_ValueLong(record) - 1);
                        }
                    }
                    //if this item is not in the 'do not sort records' list
                    if (!_rawDoNotSortRecords.Contains(i))
                    {   //sort the item values by the network id field
                        item.SortValuesByField(new string[] { _rawMappings[i] });
                    }
                }
            }
        }

        /// <summary>
        /// Sorts the items that are defined as dependent on trunked network by network Id. Similar to <see cref="OnPostRead"/>.
        /// </summary>
        /// <param name="provider"></param>
        public void SortDependentTrunkedItems(Types.Iprovider provider)
        {
            // This is the same sort order as OnPreWrite, but without the id decrement.
            foreach (dsdbm_items_main i in _rawMappings.Keys)
            {
                if (provider.Items.Exists((int) i) && !_rawDoNotSortRecords.Contains(i))
                {
                    provider.Items[(int)i].SortValuesByField(new string[] { _rawMappings[i] });
                }
            }
        }

        /// <summary>
        /// Called after 'Add Network' button is clicked in Networks window.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="delegateTier"></param>
        /// <param name="gridId"></param>
        public void OnPostAddTrunkedNetwork(Types.Itier tier, Types.Itier delegateTier, string gridId)
        {
            int newMptNetworkId = 0;

            //delegate to the tier that initiated the AddNetwork command for callback where necessary
            delegateTier.ProviderOwner.PostAddProcessing(tier.CurrentProvider, gridId);
            int n = 0;

            Types.Iprovider objProvider = tier.CurrentProvider;
            // Get new record number
            Types.IdbItem objMptNetwork = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];

            // The newly added network is taken to be the last record, so its id tracker supplies
            // the id for the dependent records.
            newMptNetworkId = objMptNetwork.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(objMptNetwork.RecordCount);

            foreach (dsdbm_items_main item in _rawMappings.Keys)
            {
                if (objProvider.Items.Exists((int)item))
                {
                    Types.IdbItem temp = objProvider.Items[(int)item];
                    // Items in _rawDoNotAddRecordOnAddNetwork get no new record. Every other
                    // mapped item gets one record carrying the new network id.
                    if (!_rawDoNotAddRecordOnAddNetwork.Contains(item))
                    {
                        n = temp.AddRecord();
                        temp.Fields[_rawMappings[item]].set_ValueLong(n, newMptNetworkId);
                    }
                }
            }

            //  Copy 3-Way Selectors for trunked network
            if (CommonGlobals.IsPortable(tier))
            {
                TierSupport.gobjLocalTier.TrunkedSelectors.OnPostAddNetwork(tier, newMptNetworkId);
                // n is the record number added for the last mapped item that received a record. It
                // stays 0 if no item added one.
                TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PostAddNetworkProcessing(tier.CurrentProvider, n);
            }

            //Do Compliance checking after new network setup has been added.
            TierSupport.gobjLocalTier.TrunkedChannels.SetPowerForCompliance(tier.CurrentProvider, tier.CurrentProvider.Torso().DSDBM_MPT_TRUNKED_CHANNELS.DbItem, tier.CurrentProvider.Torso().DSDBM_MPT_TRUNKED_CHANNELS.DbItem.RecordCount);
            // This receives the same n as above, so it depends on which mapped item was added
            // last.
            TierSupport.gobjLocalTier.Gps.PostAddNetworkProcessing(tier.CurrentProvider, n);
        }

        public void OnPostRepeatTrunkedNetwork(Types.Itier tier, Types.Itier delegateTier, string gridId, int recordNumber)
        {
            // This refreshes the virtual items from network record 1 before the insert processing.
            OnChangeTrunkedNetwork(tier, 1);

            delegateTier.ProviderOwner.PostInsertProcessing(tier.CurrentProvider, gridId, recordNumber);

            Types.Iprovider objProvider = tier.CurrentProvider;

            // The repeated network is assumed to sit directly after its source, so the source id
            // is read from recordNumber - 1.
            int oldMptNetworkId = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber - 1);
            int newMptNetworkId = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber);
            foreach (dsdbm_items_main item in _rawMappings.Keys)
            {
                if (objProvider.Items.Exists((int)item))
                {
                    // Each mapped item's records for the old id are repeated under the new id.
                    RepeatRecordsByNetworkID(tier, objProvider.Items[(int)item], _rawMappings[item], oldMptNetworkId, newMptNetworkId, "");
                }
            }

            // Now all the items are setup and networkid changed, copy original trunked items to virtual ones
            OnChangeTrunkedNetwork(tier, recordNumber);
        }
        /// <summary>
        /// Called before deleting a network to ensure user has been warned if there are cross network assignments.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        public bool ValidateDeleteTrunkedNetwork(Types.Itier tier, int recordNumber)
        {
            // A cross-network assignment blocks removal. The user is warned, and false stops the
            // delete.
            if (TierSupport.gobjLocalTier.DmrAssignments.CrossNetworkAssignmentsExist(tier, recordNumber))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemoveTrunkedNetworkDueToCrossNetworkAssignments, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);

                return false;
            }
            
            // Check if the mpt only item DSDBM_MPT_DMR_NETWORK_ID_TRUNKED exists, if it does the 3-way selector assignment check needs to occur.
            if (tier.CurrentProvider.Items.Exists((int) dsdbm_items_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED))
            {
                if (TierSupport.gobjLocalTier.TrunkedSelectors.NetworkAssignedTo3WayPosition(tier, recordNumber))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemoveTrunkedNetworkDueToThreeWaySelectorAssignment, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        ///  Handles RemoveTrunkedNetwork message: removes the network tree item in DSDBM_MPT_NETWORKS & the records of its dependent items.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="delegateTier"></param>
        /// <param name="recordNumber"></param>
        public void OnDeleteTrunkedNetwork(Types.Itier tier, Types.Itier delegateTier, int recordNumber)
        {
            Types.Iprovider objProvider = tier.CurrentProvider;

            // Records in every mapped item whose network id equals this value are emptied. The id
            // tracker is read before the network record is deleted.
            int networkId = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber);

            delegateTier.Validator.DeleteRecords((int) dsdbm_items_main.DSDBM_MPT_NETWORKS, new int[] { recordNumber });

            foreach (dsdbm_items_main item in _rawMappings.Keys)
            {
                if (objProvider.Items.Exists((int)item))
                {
                    objProvider.Items[(int)item].EmptyItemByFilterLong(_rawMappings[item], networkId, true);
                }
            }

            // This picks a neighbouring network to select after the delete. It steps back when at
            // or past the last record, otherwise forward.
            if (recordNumber >= objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].RecordCount)
            {
                recordNumber--;
            }
            else
            {
                recordNumber++;
            }

            OnChangeTrunkedNetwork(tier, recordNumber);
        }

        /// <summary>
        /// checks a single network has been set up on the 
        ///     DSDBM_MPT_NETWORKS
        ///         - DSDBM_TRUNKED_NETWORK_TYPE
        /// </summary>
        /// <param name="objProvider"></param>
        /// <returns></returns>
        public virtual bool DmrNetworkExists(Types.Iprovider objProvider)
        {
            bool funcReturn = false;
            int[] networkIndexes = default(int[]);

            //check if single network has been set up
            int[] networkType = {
            (int)dsdbm_dmrNetworkType_t.tier2,
            (int)dsdbm_dmrNetworkType_t.dualTier
        };


            funcReturn = false;
            // This is true if any network is Tier II or dual tier. networkIndexes receives the
            // matching records but is not used.
            if (objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].GetMatchingValuesListLong(dsdbm_mpt_networks.DSDBM_TRUNKED_NETWORK_TYPE, networkType, ref networkIndexes))
            {
                funcReturn = true;
            }

            return funcReturn;
        }

        public virtual bool DmrOnlyNetworkWithDataCallsEnabledExists(Types.Iprovider objProvider)
        {
            Types.IdbItem mptNetworks = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            Types.IdbItem mptCallOptions = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_CALL_OPTIONS];

            // A call options record is read with the same record number as its network, so the two
            // items must stay aligned one-to-one.
            var dmrNetworksWithData = from record in mptNetworks.RecordNumbers
                                      where mptNetworks.Fields[dsdbm_mpt_networks.DSDBM_TRUNKED_NETWORK_TYPE].get_ValueLong(record) ==
                                            (int) dsdbm_dmrNetworkType_t.tier2
                                          && mptCallOptions.Fields[dsdbm_mpt_call_options.DSDBM_MPT_DATA_CALLS].get_ValueLong(record) == 1
                                      select record;

            // This is true only when at least one Tier II network has data calls set to 1.
            return dmrNetworksWithData.Any();
        }

        /// <summary>
        /// Returns true if Trunked items in the template contain a network that carries MPT.
        /// </summary>
        /// <param name="provider"></param>
        /// <returns></returns>
        public bool MPTNetworkExists(Types.Iprovider provider)
        {
            int[] networkIndexes = default(int[]);

            int[] networkType = {
                (int) dsdbm_dmrNetworkType_t.mDualModeTrunked, 
                (int) dsdbm_dmrNetworkType_t.dualTier
            };

            // Networks that carry MPT are the dual-mode trunked and dual tier types.
            if (provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].GetMatchingValuesListLong(dsdbm_mpt_networks.DSDBM_TRUNKED_NETWORK_TYPE, networkType, ref networkIndexes))
            {
                return true;
            }

            return false;
        }

        public dsdbm_diallingScheme_t GetCurrentDiallingScheme(Types.Iprovider provider)
        {
            int recordNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkRecordNumber(provider);

            Types.IdbItem item = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DIALLING];

            // The dialling record is read at the current network's record number, so
            // DSDBM_MPT_DIALLING is assumed to hold one record per network.
            return (dsdbm_diallingScheme_t) item.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Returns the network record number for the given current network id.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="networkId"></param>
        /// <returns></returns>
        public virtual int GetNetworkRecordNumber(Types.Iprovider provider, int networkId)
        {
            Types.IdbItem networks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];

            // Single() throws if no network, or more than one network, has this tracker id.
            return (from recordNumber in networks.RecordNumbers
                    where networks.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber) == networkId
                    select recordNumber).Single();
        }

        public int GetNetworkRecordNumberFromRawId(Types.Iprovider provider, int networkId)
        {
            Types.IdbItem networks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];

            // This matches on DSDBM_MPT_NETWORKS_ID rather than the id tracker. It also throws
            // unless exactly one record matches.
            return (from recordNumber in networks.RecordNumbers
                    where networks.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORKS_ID].get_ValueLong(recordNumber) == networkId
                    select recordNumber).Single();

        }

        public string GetNetworkName(Types.Iprovider provider, int networkId)
        {
            Types.IdbItem networks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];

            // The label is looked up by tracker id. Single() throws unless exactly one network
            // matches.
            return (from recordNumber in networks.RecordNumbers
                    where networks.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber) == networkId
                    select networks.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_LABEL].get_ValueString(recordNumber)).Single();
        }

        /// <summary>
        /// Description: Validation before File / Execute (Linx/C1200/T1200)
        /// </summary>
        /// <param name="tier"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public bool FinalValidate(Types.Itier tier)
        {
            Garteno.Utilities.ValidationResult validateResult = IsTrunkedModeAccessible(tier);

            // Create an dialogue Cancel/Yes box here and allow users to go back to Networks Window or not
            if (validateResult.Successful && !TrunkedNetworkExists(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingConfigurationSettingsRequiredATrunkedNetwork,Environment.NewLine, validateResult.ErrorMessage),
                                      Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        

        public bool GetNoiseBlankerEnabledState(Types.Iprovider provider)
        {
            dsdbm_dmrNetworkType_t currentNetworkType = GetCurrentNetworkType(provider);
            // The noise blanker state is only consulted for Tier II or dual tier networks. Any
            // other type reports false.
            if (currentNetworkType != dsdbm_dmrNetworkType_t.tier2 && currentNetworkType != dsdbm_dmrNetworkType_t.dualTier)
            {
                return false;
            }
            return TierSupport.gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(provider);
        }

        public bool GetTxVoiceHeadersEnabledState(Types.Iprovider provider, int recordNumber)
        {
            Types.IdbItem networkOptionsItem = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY];
            // The network identity record stores the tracker id, which is then resolved to its
            // network type.
            int networkId = networkOptionsItem.Fields[dsdbm_dmr_network_identity.DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID].get_ValueLong(recordNumber);

            dsdbm_dmrNetworkType_t networkType = GetNetworkType(provider, networkId, dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER);
            return networkType != dsdbm_dmrNetworkType_t.mDualModeTrunked;
        }

        public void OnNetworkTypeChanged(Types.Itier tier, int recordNumber)
        {
            Types.Iprovider objProvider = tier.CurrentProvider;
            Types.IdbItem networksItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            Types.IdbItem networkOptionsItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY];

            Garteno.DataSchema.dsdbm_dmrNetworkType_t networkType = (dsdbm_dmrNetworkType_t) networksItem.Fields[dsdbm_mpt_networks.DSDBM_TRUNKED_NETWORK_TYPE].get_ValueLong(recordNumber);

            // For dual-mode trunked networks, TX voice headers, crypto, encryption state and the
            // TRU profile are reset to defaults. The compliance update then runs before returning.
            if (networkType == dsdbm_dmrNetworkType_t.mDualModeTrunked)
            {
                //if DMR/Tier II Trunked, control of TX Voice Headers is not possible
                Types.IdbField txVoiceHeadersField = networkOptionsItem.Fields[dsdbm_dmr_network_identity.DSDBM_DMR_TX_VOICE_HEADERS];
                txVoiceHeadersField.set_ValueLong(recordNumber, txVoiceHeadersField.DefaultValueLong);
                objProvider.Items[(int)dsdbm_items_main.DSDBM_DMR_CRYPTO].ResetToDefault(recordNumber, dsdbm_dmr_crypto.DSDBM_DMR_CRYPTO_NETWORK_ID);
                TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionStateChanged(objProvider, recordNumber, dsdbm_enable_t.mOn, false);
                objProvider.Items[(int)dsdbm_items_main.DSDBM_DMR_TRUNKED_OPTIONS]["DSDBM_DMR_TRUNKED_TRU_PROFILE_ID"].ResetToDefault(recordNumber);
                
                TierSupport.gobjLocalTier.Compliance.UpdateMptTrunkedChannelConfigurationForBrazilCompliance(tier);
                return;
            }

            // Tier II networks have data calls forced off, and they skip the compliance update.
            if (networkType == dsdbm_dmrNetworkType_t.tier2)
            {
                Types.IdbItem mptCallOptions = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_CALL_OPTIONS];
                mptCallOptions.Fields[dsdbm_mpt_call_options.DSDBM_MPT_DATA_CALLS].set_ValueLong(recordNumber, 0);
                return;
            }

            TierSupport.gobjLocalTier.Compliance.UpdateMptTrunkedChannelConfigurationForBrazilCompliance(tier);
        }

        public virtual void InitialiseNetworkRecordsForNewItem(Types.Iprovider provider, Garteno.DataSchema.dsdbm_items_main newItemNumber, string networkIdUiid, bool clearItem = false)
        {
            Types.IdbItem mpt_networks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            Types.IdbItem changingItem = provider.Items[(int)newItemNumber];
            // When clearItem is set the item is emptied first. Otherwise new records are appended
            // after the existing ones.
            if (clearItem)
            {
                changingItem.EmptyItem(true);
            }
            int newRecord;
            // One record is added per network, in network record order, each holding that
            // network's DSDBM_MPT_NETWORKS_ID.
            foreach (int record in mpt_networks.RecordNumbers)
            {
                newRecord = changingItem.AddRecord();
                changingItem.Fields[networkIdUiid].set_ValueLong(newRecord, mpt_networks.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORKS_ID].get_ValueLong(record));
            }
        }
    }
} //end Namespace
