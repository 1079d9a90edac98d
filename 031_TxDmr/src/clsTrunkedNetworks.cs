using Garteno.Utilities;
using T8200;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using Microsoft.VisualBasic;

namespace TxDmr
{
    #region Header
    // *************************************************************************
    //
    // FILE:                      clsTrunkedNetworks.cs
    //
    // DESCRIPTION:               Provides trunked network services
    //
    // *************************************************************************
    #endregion

    #region Using directives
    using System;
    using System.Linq;
    using System.Collections.Generic;
    using Garteno.XpaPublicInterface;
    #endregion

    /// <summary>
    /// Keeps every table that holds an MPT network ID in step with DSDBM_MPT_NETWORKS. Raw mappings
    /// are the stored tables, and virtual mappings are the views of the currently selected network.
    /// </summary>
    public class clsTrunkedNetworks : clsMptBase
    {
        #region Class data

        // Mark records that use a network ID...
        private IDictionary<dsdbm_items_main, string> _rawMappings;

        // Do not add records when a network is added as the network ID is stored in an associated table
        private IList<dsdbm_items_main> _rawDoNotAddRecordOnAddNetwork;

        // Do not sort records after incrementing values
        private IList<dsdbm_items_main> _rawDoNotSortRecords;

        // Mark records that rely on a network ID...
        private IDictionary<dsdbm_items_main, string> _virtualMappings;

        // Some tables using a trunked network are in the same item as other non-trunked items so we need a filter per item
        private IDictionary<int, Func<IdbItem, int, bool>> _networkIdFilter;

        #endregion

        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public clsTrunkedNetworks()
            : base()
        {
            _rawMappings = new Dictionary<dsdbm_items_main, string>();
            _rawDoNotAddRecordOnAddNetwork = new List<dsdbm_items_main>();
            _rawDoNotSortRecords = new List<dsdbm_items_main>();
            _virtualMappings = new Dictionary<dsdbm_items_main, string>();
            _networkIdFilter = new Dictionary<int, Func<IdbItem, int, bool>>();

            // A raw and a virtual item may share one field name, and both are rewritten when a
            // network ID changes.
            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_CHANNEL_PROFILES, "DSDBM_MPT_TRK_PROFILES_NETWORK_ID");
            _virtualMappings.Add(dsdbm_items_main.DSDBM_V_MPT_TRK_PROFILES, "DSDBM_MPT_TRK_PROFILES_NETWORK_ID");

            _rawMappings.Add(dsdbm_items_main.DSDBM_WORKGROUPS, "DSDBM_WORKGROUPS_NETWORK_ID");
            _virtualMappings.Add(dsdbm_items_main.DSDBM_V_WORKGROUPS, "DSDBM_WORKGROUPS_NETWORK_ID");
            // Workgroup record 1 is excluded from the network ID offset on read and write, so its
            // value is never shifted.
            _networkIdFilter.Add((int)dsdbm_items_main.DSDBM_WORKGROUPS, (i, r) => { return r != 1; });

            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_ZONES, "DSDBM_MPT_DMR_ZONES_NETWORK_ID");
            _virtualMappings.Add(dsdbm_items_main.DSDBM_V_MPT_DMR_ZONES, "DSDBM_MPT_DMR_ZONES_NETWORK_ID");
            // Zone record 1 is excluded from the network ID offset in the same way as workgroups.
            _networkIdFilter.Add((int)dsdbm_items_main.DSDBM_MPT_DMR_ZONES, (i, r) => { return r != 1; });

            _rawMappings.Add(dsdbm_items_main.DSDBM_MATRIX, "DSDBM_MATRIX_NETWORK_ID");
            // Matrix records are not created when a network is added, because their network ID is
            // held in an associated table.
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_MATRIX);
            _virtualMappings.Add(dsdbm_items_main.DSDBM_V_MATRIX, "DSDBM_MATRIX_NETWORK_ID");

            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED, "DSDBM_MPT_DMR_NETWORK_ID_TRUNKED");

            _rawMappings.Add(dsdbm_items_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID, "DSDBM_MPT_DMR_16_WAY_NETWORK_ID");
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID);
            // Only 16-way records of the configured type carry a network ID that takes the offset.
            // Other record types in the same item keep their value unchanged.
            _networkIdFilter.Add((int)dsdbm_items_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID, (i, r) => { return i.Fields["DSDBM_16_WAY_RECORD_TYPE"].get_ValueLong(r) == (int)dsdbm_16wayRecordType_t.RECORDTYPE_CONFIGURED; });
            // The virtual 16-way item maps to a differently named field from its raw counterpart.
            _virtualMappings.Add(dsdbm_items_main.DSDBM_V_MPT_DMR_16_WAY_NETWORK_ID, "DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED");

            _rawMappings.Add(dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY, "DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID");

            _rawMappings.Add(dsdbm_items_main.DSDBM_DMR_CALL_OPTIONS, "DSDBM_DMR_CALL_OPTIONS_NETWORK_ID");
            _rawMappings.Add(dsdbm_items_main.DSDBM_DMR_CRYPTO, "DSDBM_DMR_CRYPTO_NETWORK_ID");
            _rawMappings.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID");
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY);
            _rawDoNotSortRecords.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY);
            _rawMappings.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY_01, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID");
            _rawDoNotAddRecordOnAddNetwork.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY_01);
            _rawDoNotSortRecords.Add(dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY_01);
        }

        #endregion

        /// <summary>
        /// When a new network has been selected from the network list in the MPT Options configuration GUI, we need to:
        ///   * use the selected network's tracker unique ID to populate the related (selected) network ID fields in networked tables.
        ///   * use the selected network's network identity to populate all the non-networked tables (like channel profiles).
        /// </summary>
        /// <param name="tier">The Tier object which the call is being made from.</param>
        /// <param name="newMptNetworkRecord">The selected network's tracker unique ID to populate the related (selected) network ID fields in networked tables.</param>
        public void OnChangeTrunkedNetwork(Itier tier, int newMptNetworkRecord)
        {
            // Record 0 is not a valid network record, so nothing is copied.
            if (newMptNetworkRecord == 0)
                return;

            // Get the new networkID field value
            int newNetworkId = (int)tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(newMptNetworkRecord);

            // Copy all raw records that are associated with new trunked network to corresponding virtual records
            TierSupport.gobjLocalTier.TrunkedChannelProfiles.CopyRawToVirtual(tier.CurrentProvider, newNetworkId);
            // The matrix is refreshed only after the trunked channel profiles have been copied for
            // the new network ID.
            TierSupport.gobjLocalTier.Matrix.OnChangeTrunkedNetwork(tier.CurrentProvider, newNetworkId);

            if (CommonGlobals.IsPortable(tier))
                TierSupport.gobjLocalTier.TrunkedSelectors.OnChangeTrunkedNetworkAndRefresh(tier, newNetworkId);

            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.OnChangeTrunkedNetwork(tier, newNetworkId);
        }

        /// <summary>
        /// Renumbers a network everywhere it is used. Every raw and virtual field value equal to
        /// the network's tracker ID is replaced by newMptNetworkId, and items absent from this
        /// database are skipped.
        /// </summary>
        public void OnChangeTrunkedNetworkId(Itier tier, int newMptNetworkId, int recordNumber)
        {
            int networkIdTracker = (int)tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);
            var p = tier.CurrentProvider;
            foreach (var i in _rawMappings.Keys)
                if (p.Items.Exists((int)i))
                    p.Items[(int)i].Fields[_rawMappings[i]].ReplaceLong(networkIdTracker, newMptNetworkId);

            foreach (var i in _virtualMappings.Keys)
                if (p.Items.Exists((int)i))
                    p.Items[(int)i].Fields[_virtualMappings[i]].ReplaceLong(networkIdTracker, newMptNetworkId);
        }

        public void OnPostRead(Iprovider provider)
        {
            foreach (var i in _rawMappings.Keys)
            {
                if (provider.Items.Exists((int)i))
                {
                    Func<IdbItem, int, bool> filter = null;

                    if (_networkIdFilter.ContainsKey((int)i))
                        filter = _networkIdFilter[(int)i];

                    var item = provider.Items[(int)i];
                    for (int r = 1; r <= item.RecordCount; r++)
                        if (filter == null || filter(item, r))
                            item.Fields[_rawMappings[i]].set_ValueLong(r, item.Fields[_rawMappings[i]].get_ValueLong(r) + 1);
                }
            }
        }

        public void OnPreWrite(Iprovider provider)
        {
            foreach (var i in _rawMappings.Keys)
            {
                if (provider.Items.Exists((int)i))
                {
                    Func<IdbItem, int, bool> filter = null;

                    if (_networkIdFilter.ContainsKey((int)i))
                        filter = _networkIdFilter[(int)i];

                    var item = provider.Items[(int)i];
                    var field = item.Fields[_rawMappings[i]];
                    for (int r = 1; r <= item.RecordCount; r++)
                        if (filter == null || filter(item, r))
                            field.set_ValueLong(r, field.get_ValueLong(r) - 1);

                    // Post sort as records are now in network ID order on which channels, radios and assignments depend
                    if (!_rawDoNotSortRecords.Contains(i))
                        item.SortValuesByField(_rawMappings[i]);
                }
            }
        }

        /// <summary>
        /// Re-sorts the raw items by network ID without changing any values. It uses the same
        /// exclusions as OnPreWrite.
        /// </summary>
        public void SortDependentTrunkedItems(Iprovider provider)
        {
            foreach (var i in _rawMappings.Keys)
                if (provider.Items.Exists((int)i) && !_rawDoNotSortRecords.Contains(i))
                    provider.Items[(int)i].SortValuesByField(_rawMappings[i]);
        }

       
        /// <summary>
        /// Called after adding a network.
        /// All dependent networked records will be added. (For example if a PMR TX/RX UI is selected, dependent PMR channel profiles will be created.)
        /// </summary>
        /// <param name="tier">Tier</param>
        /// <param name="delegateTier">DelegateTier</param>
        /// <param name="gridId">GridIDKey</param>
        public void OnPostAddTrunkedNetwork(Itier tier, Itier delegateTier, string gridId)
        {
            int networkIdTracker = 0;
            int newNetworkRecordNumber = 0;

            delegateTier.ProviderOwner.PostAddProcessing(tier.CurrentProvider, gridId);

            var p = tier.CurrentProvider;
            var providerNetworks = p.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // The new network is taken to be the last record in DSDBM_MPT_NETWORKS. If
            // PostAddProcessing inserted it anywhere else, the wrong tracker ID would be used.
            networkIdTracker = (int)providerNetworks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(providerNetworks.RecordCount); //Assumes networks are added at the end - sorted in prep for write.
            
            foreach (var i in _rawMappings.Keys)
            {
                if (p.Items.Exists((int)i))
                {
                    var item = p.Items[(int)i];

                    if (!_rawDoNotAddRecordOnAddNetwork.Contains(i))
                    {
                        // One dependent record is added per mapped item, except for items whose
                        // network ID lives in another table.
                        newNetworkRecordNumber = item.AddRecord();
                        item.Fields[_rawMappings[i]].set_ValueLong(newNetworkRecordNumber, networkIdTracker);
                    }
                }
            }

            if (CommonGlobals.IsPortable(tier))
            {
                TierSupport.gobjLocalTier.TrunkedSelectors.OnPostAddNetwork(tier, networkIdTracker);
                // This receives the record number from the last item that added a record in the
                // loop above, which depends on the dictionary's enumeration order. It stays 0 if
                // no item added a record.
                TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PostAddNetworkProcessing(tier.CurrentProvider, newNetworkRecordNumber);
            }
        }


        /// <summary>
        /// Called after repeating a network record.  All dependent networked records will be repeated. (For example if a PMR TX/RX UI is repeated, dependent PMR channel profiles will be repeated)
        /// This is used in addition to the itemOwner repeat processing because the itemOwner doesn't know the network has been repeated if a different item is being edited.
        /// </summary>
        /// <param name="tier">Tier</param>
        /// <param name="delegateTier">DelegateTier</param>
        /// <param name="gridId">GridIDKey</param>
        public void OnPostRepeatTrunkedNetwork(Itier tier, Itier delegateTier, string gridId, int recordNumber)
        {
            // Network record 1 is selected first, so the virtual tables are refreshed before the
            // insert is processed.
            OnChangeTrunkedNetwork(tier, 1);
            delegateTier.ProviderOwner.PostInsertProcessing(tier.CurrentProvider, gridId, recordNumber);
            var p = tier.CurrentProvider;
            var net = p.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // The repeated network is expected at recordNumber and its source immediately before
            // it, at recordNumber - 1.
            int originalNetworkTracker = (int)net.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber - 1);
            int newNetworkTracker = (int)net.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);

            foreach (var i in _rawMappings.Keys)
                if (p.Items.Exists((int)i))
                    base.RepeatRecordsByNetworkID(tier, p.Items[(int)i], _rawMappings[i], originalNetworkTracker, newNetworkTracker);

            // The new copy is selected, so the virtual tables show the repeated network.
            OnChangeTrunkedNetwork(tier, recordNumber);
        }

        /// <summary>
        /// Ensures cross network assignments do not exist prior to a delete network
        /// </summary>
        /// <param name="tier">tier</param>
        /// <param name="recordNumber">Network record number being deleted</param>
        /// <returns>true if network can be deleted</returns>
        public bool ValidateDeleteTrunkedNetwork(Itier tier, int recordNumber)
        {
            // Deletion is refused while assignments cross into this network. The user is told why,
            // and false is returned.
            if (TierSupport.gobjLocalTier.DmrAssignments.CrossNetworkAssignmentsExist(tier, recordNumber))
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveTrunkedNetworkDueToCrossNetworkAssignments, MsgBoxStyle.Exclamation);
                return false;
            }

            // The 3-way selector check only applies when the trunked network ID item exists in
            // this database.
            if (tier.CurrentProvider.Items.Exists((int)dsdbm_items_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED) &&
                    TierSupport.gobjLocalTier.TrunkedSelectors.NetworkAssignedTo3WayPosition(tier, recordNumber))
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveTrunkedNetworkDueToThreeWaySelectorAssignment, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public void OnDeleteTrunkedNetwork(Itier tier, Itier delegateTier, int recordNumber)
        {
            var p = tier.CurrentProvider;
            // The tracker ID is read from recordNumber before the delete call below runs.
            int networkIdTracker = (int)p.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);

            delegateTier.Validator.DeleteRecords((int)dsdbm_items_main.DSDBM_MPT_NETWORKS, new[] { recordNumber });

            foreach (var i in _rawMappings.Keys)
                if (p.Items.Exists((int)i))
                    p.Items[(int)i].EmptyItemByFilterLong(_rawMappings[i], networkIdTracker);

            // A neighbouring network is chosen for selection: the previous one when the deleted
            // record was at or past the end, otherwise the next one.
            if (recordNumber >= p.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].RecordCount)
                recordNumber--;
            else
                recordNumber++;

            OnChangeTrunkedNetwork(tier, recordNumber);
        }

        /// <summary>
        /// Returns true if a DMR trunked network exists
        /// </summary>
        /// <param name="tier">tier objProvider</param>
        /// <returns></returns>
        public bool DmrNetworkExists(Iprovider objProvider)
        {
            bool blnNetworkExists = false;

            int[] intEmptyRecords = null;
            int[] intValue = new int[2];
            intValue[0] = (int)dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED;
            intValue[1] = (int)dsdbm_dmrNetworkType_t.DSDBM_DUAL_MODE;

            blnNetworkExists = false;
            // This is true when any network is of type DMR or DMR_MPT. The empty-record output is
            // not used.
            if (objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].GetMatchingValuesListLong("DSDBM_TRUNKED_NETWORK_TYPE", intValue, ref intEmptyRecords))
            {
                blnNetworkExists = true;
            }

            return blnNetworkExists;
        }

        /// <summary>
        /// Returns true if a DMR-only network with data calls enabled exists
        /// </summary>
        /// <param name="objProvider">provider</param>
        /// <returns>True if such a network exists</returns>
        public virtual bool DmrOnlyNetworkWithDataCallsEnabledExists(Iprovider objProvider)
        {
            IdbItem mptNetworks = objProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // Call options are indexed here by the network's record number, so the two items are
            // assumed to have the same record order.
            IdbItem mptCallOptions = objProvider.Items[130];
            var dmrOnlyRecords = mptNetworks.RecordNumbers.Where(record => mptNetworks.Fields["DSDBM_TRUNKED_NETWORK_TYPE"].get_ValueLong(record) == (int)dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED && mptCallOptions.Fields["DSDBM_MPT_DATA_CALLS"].get_ValueLong(record) == 1);
            return dmrOnlyRecords.Any();
        }

        /// <summary>
        /// Returns true if any MPT network(s) exist (DMR and/or TrunkedNetworks)
        /// </summary>
        /// <param name="objProvider">provider</param>
        /// <returns>True if a network exists</returns>
        public bool MPTNetworkExists(Iprovider provider)
        {
            int[] intEmptyRecords = null;
            // Pure DMR networks do not count here; only DMR_MPT and TRUNKED types are matched.
            int[] intValue = new int[] {(int)dsdbm_dmrNetworkType_t.DSDBM_DUAL_MODE, (int)dsdbm_dmrNetworkType_t.DSDBM_MPT };

            if (provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS].GetMatchingValuesListLong("DSDBM_TRUNKED_NETWORK_TYPE", intValue, ref intEmptyRecords))
                return true;

            return false;
        }

        /// <summary>
        /// Calculates the MPT-1327 Prefix (dsdbm_radioFleetNumberPrefix_t) from a Network's practical fleet number
        /// </summary>
        /// <param name="provider">Provider</param>
        /// <param name="networkRecordNumber">The record number of the network in the DSDBM_MPT_NETWORK item</param>
        /// <returns>The MPT-1327 prefix corresponding to the network's practical fleet prefix</returns>
        public int GetMPT1327PrefixForMPT1343Network(Iprovider provider, int networkRecordNumber)
        {
            // (Need to get from Practical to MPT)

            IdbItem dsdbmNetworks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // The practical fleet prefix is converted to the MPT-1327 prefix by PFIX1327.
            int val = (int)dsdbmNetworks.Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(networkRecordNumber);

            return PFIX1327(val);
        }

        /// <summary>
        /// Returns the DSDBM_MPT_DIALLING_SCHEME value of the selected trunked network
        /// </summary>
        /// <returns></returns>
        public dsdbm_diallingScheme_t GetCurrentDiallingScheme(Iprovider provider)
        {
            // Reads the scheme from whichever network record is currently selected.
            int rec = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkRecordNumber(provider);

            IdbItem dsdbmNetworks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            int val = (int)dsdbmNetworks.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(rec);

            return (dsdbm_diallingScheme_t)val;
        }


        /// <summary>
        /// Gets MPT network record number based on its Network ID (Tracker)
        /// </summary>
        /// <param name="provider">Provider</param>
        /// <param name="networkId">Network ID</param>
        /// <returns>Record number</returns>
        public virtual int GetNetworkRecordNumber(Iprovider provider, int networkId)
        {
            var networks = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // Single throws if no network, or more than one network, has this tracker ID.
            return networks.RecordNumbers.Where(recordNumber => networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber) == networkId).Single();
        }

        /// <summary>
        /// This method is used in messaging, where the network id is the raw ID coming off the control channel
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="networkId"></param>
        /// <returns></returns>
        public int GetNetworkRecordNumberFromRawId(Iprovider provider, int networkId)
        {
            var networks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // Matches on the stored network ID field rather than the tracker, and it also throws
            // unless exactly one record matches.
            return networks.RecordNumbers.Where(recordNumber => networks.Fields["DSDBM_MPT_NETWORKS_ID"].get_ValueLong(recordNumber) == networkId).Single();
        }

        /// <summary>
        /// Gets the network name using Network ID (Tracker)
        /// </summary>
        /// <param name="provider">Provider</param>
        /// <param name="networkId">Network ID</param>
        /// <returns>Network Name</returns>
        public string GetNetworkName(Iprovider provider, int networkId)
        {
            var networks = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // Single throws unless exactly one network has this tracker ID.
            return (from recordNumber in networks.RecordNumbers where networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber) == networkId select networks.Fields["DSDBM_MPT_NETWORK_LABEL"].get_ValueString(recordNumber)).Single();
        }

        /// <summary>
        /// Validation routine for grid transaction after the write of .dsdbm has finished, writing config files and also after reset MPT entries and processing routes
        /// </summary>
        /// <param name="tier">tier</param>
        /// <returns>True if validation passed</returns>
        public bool FinalValidate(Itier tier)
        {
            ValidationResult<object> isTrunkedAccessible = IsTrunkedModeAccessible(tier);
            // This fails only when trunked mode is reachable through some setting but no trunked
            // network exists. The message lists the settings that need one.
            if (isTrunkedAccessible.Successful && (!TrunkedNetworkExists(tier.CurrentProvider)))
            {
                tier.Messenger.MsgBox(string.Format(Resources.TheFollowingConfigurationSettingsRequiredATrunkedNetwork, Environment.NewLine, isTrunkedAccessible.ErrorMessage), MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
        
        /// <summary>
        /// Backwards compatibility check for a trunked network
        /// </summary>
        /// <param name="sourceProvider">Source provider</param>
        /// <param name="messenger">Messenger for showing the message</param>
        /// <returns>True if compatible</returns>
        public bool BackwardsCompatibilityCheckForNetworks(Iprovider sourceProvider, ITransMessage messenger)
        {
            // Older target database versions need at least one trunked network, so the check fails
            // when there is none.
            if (!TrunkedNetworkExists(sourceProvider))
            {
                messenger.MsgBox(Resources.TheTargetDatabaseVersionRequiresAtLeastOneTrunkedNetwork, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public bool GetNoiseBlankerEnabledState(Iprovider provider)
        {
            dsdbm_dmrNetworkType_t networkType = (dsdbm_dmrNetworkType_t)GetCurrentNetworkType(provider);

            // The noise blanker can only be reported as enabled for DMR and DMR_MPT networks; any
            // other type returns false.
            if (networkType != dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED &&
                    networkType != dsdbm_dmrNetworkType_t.DSDBM_DUAL_MODE)
                return false;

            return TierSupport.gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(provider);
        }

        public bool GetTxVoiceHeadersEnabledState(Iprovider provider, int recordNumber)
        {
            IdbItem mptDmrNetworkIdentity = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY];

            // The identity record holds a tracker ID, which is then used to look up the network's
            // type.
            int networkId = (int)mptDmrNetworkIdentity.Fields["DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID"].get_ValueLong(recordNumber);
            dsdbm_dmrNetworkType_t networkType = GetNetworkType(provider, networkId, "DSDBM_MPT_NETWORK_IDTRACKER");
            // Voice headers are available for every network type except pure trunked.
            return (networkType != dsdbm_dmrNetworkType_t.DSDBM_MPT);
        }

        public void OnNetworkTypeChanged(Iprovider provider, int recordNumber)
        {
            IdbItem dsdbmNetworks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            IdbItem mptDmrNetworkIdentity = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY];

            dsdbm_dmrNetworkType_t networkType = (dsdbm_dmrNetworkType_t)dsdbmNetworks.Fields["DSDBM_TRUNKED_NETWORK_TYPE"].get_ValueLong(recordNumber);

            // Switching a network to trunked resets voice headers and crypto for that record to
            // their defaults. Encryption processing is then run with the state ENABLED.
            if (networkType == dsdbm_dmrNetworkType_t.DSDBM_MPT)
            {
                IdbField txVoiceHeaders = mptDmrNetworkIdentity.Fields["DSDBM_DMR_TX_VOICE_HEADERS"];
                txVoiceHeaders.set_ValueLong(recordNumber, txVoiceHeaders.DefaultValueLong);
                provider.Items[(int)dsdbm_items_main.DSDBM_DMR_CRYPTO].ResetToDefault(recordNumber, "DSDBM_DMR_CRYPTO_NETWORK_ID");
                TierSupport.gobjLocalTier.DmrEncryption.OnEncryptionStateChanged(provider, recordNumber, dsdbm_enable_t.DSDBM_ENABLED);
            }
            else if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED)
            {
                IdbItem mptDmrCallOptions = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_CALL_OPTIONS];

                // A pure DMR network has data calls deactivated.
                mptDmrCallOptions.Fields["DSDBM_MPT_DATA_CALLS"].set_ValueLong(recordNumber, (int)dsdbm_dataCall_t.DEACTIVATED);
            }
        }

        /// <summary>
        /// Initialises records for a new MPT Item (Must be called on backend scripts to copy a new item)
        /// </summary>
        /// <param name="provider">Provider</param>
        /// <param name="tier">Tier</param>
        /// <param name="newItemNumber">The item that will have its network records initialised</param>
        /// <param name="networkIdUiid">UIID of the network ID linked to the MPT network</param>
        public virtual void InitialiseNetworkRecordsForNewItem(Iprovider provider, dsdbm_items_main newItemNumber, string networkIdUiid, bool clearItem = false)
        {
            IdbItem mptNetworks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            IdbItem newItem = provider.Items[(int)newItemNumber];

            if (clearItem)
                newItem.EmptyItem();

            // One record is added per network, in network order. With clearItem false, these are
            // appended after any existing records.
            foreach (int recordNumber in mptNetworks.RecordNumbers)
            {
                int newRecord = newItem.AddRecord();
                // Get the unique network ID from the MPT Networks item
                // Set the new item's network ID of the correct UIID to the MPT Network ID
                newItem.Fields[networkIdUiid].set_ValueLong(newRecord, mptNetworks.Fields["DSDBM_MPT_NETWORKS_ID"].get_ValueLong(recordNumber));
            }
        }
    }
}
