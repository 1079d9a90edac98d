/*
 * Adapts one tier's provider callbacks by handling some grids, foreign-key UIIDs and combo lists
 * with local handlers and handing every other case to a delegate tier's provider owner. Initialize
 * stores the primary and delegate tiers, and every other member reads those fields, so it must run
 * first. Local work goes through the shared gobjLocalTier object, which is brought in by the
 * static using of TierSupport. Read and write hooks run fixed sequences that mix the delegate's
 * processing with local handlers. Band and frequency helpers look up a table of band limits by a
 * numeric band value.
 */
using System;
using System.Collections.Generic;
using Types;
using static TxTriMode.TierSupport;
using T8200;
using TxDmr;
using TM9000;
using Tx9400;
using XpaCore.CommonTier;
using ComVectorLib1;

namespace TxTriMode
{
    internal class TxTriModeProviderOwner : IproviderOwner
    {
        /// <summary>
        /// Tier whose Messenger and CurrentProvider the local handlers use; set only by Initialize.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// Tier whose ProviderOwner receives every case not handled here. Only the two move methods
        /// check it for null.
        /// </summary>
        private Itier _delegateTier;

        #region IproviderOwner Members

        public bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            return modBackwardsCompatibility.BackwardsCompatibility(tier, sourceKey, sourceProvider, destKey, destProvider, lastBackwardsCompatibilityCall);
        }

        /// <summary>
        /// Reads the provider's "Band_t9k" field as a band value and returns the first two
        /// characters of that band's display text, so each Display string must be at least two
        /// characters long.
        /// </summary>
        public string GetBandDesc(Iprovider provider)
        {
            int lBand;

            lBand = (int)provider.get_Field("Band_t9k").get_ValueLong();

            return T9000.mod9000BandLimits.GetBandLimitsByBandEnum(lBand).Display.Substring(0, 2);
        }

        /// <summary>
        /// Clears the caller's list, then adds the display text for band values 0 through 12
        /// inclusive, which gives 13 entries in band order. Each limits entry is cloned before its
        /// Display is read.
        /// </summary>
        public void GetBands(ref List<string> xComboItems)
        {
            T9000.ChanBandLimits lChanBandLimits = default(T9000.ChanBandLimits);

            xComboItems.Clear();
            for (int lInt = 0; lInt <= 12; lInt++)
            {
                lChanBandLimits = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(lInt).Clone();
                xComboItems.Add(lChanBandLimits.Display);
            }
        }

        public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
        }

        /// <summary>
        /// Takes the band from the primary tier's current provider, not from a provider argument,
        /// and fills the ranges for that band.
        /// </summary>
        public void GetCurrentFrequencyRanges(ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            int Band;

            Band = Convert.ToInt32(_primaryTier.CurrentProvider.get_Field("Band_t9k").get_ValueLong());

            GetFrequencyRanges(ref Band, ref RxMin, ref RxMax, ref TxMin, ref TxMax, ref Divisor);
        }

        /// <summary>
        /// Band is passed by ref but is never changed. Receive and transmit get the same band
        /// minimum and maximum, so RxMin equals TxMin and RxMax equals TxMax.
        /// </summary>
        public void GetFrequencyRanges(ref int Band, ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            var lBandLimits = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(Band).Clone();

            RxMin = lBandLimits.FreqMin;
            RxMax = lBandLimits.FreqMax;
            TxMin = lBandLimits.FreqMin;
            TxMax = lBandLimits.FreqMax;
            Divisor = lBandLimits.Divisor;
        }

        public void Initialize(Itier tier, Itier delegateTier)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
        }

        /// <summary>
        /// Returns true after any locally handled grid. For "Trunked Networks" the delegate runs
        /// first, but its result is dropped. Unknown grids return whatever the delegate returns.
        /// </summary>
        public bool PostAddProcessing(Iprovider provider, string gridId)
        {
            switch(gridId)
            {
                // The delegate's add handling comes before the address book's MPT network handling
                // for the same provider.
                case "Trunked Networks":
                    _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
                    gobjLocalTier.AddressBookEntry.OnPostAddMptNetwork(provider);
                    break;
                case "AddressBookEntries":
                    gobjLocalTier.AddressBookEntry.OnPostAddEntry(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil);
                    break;
                case "AddressBookRoles":
                    gobjLocalTier.Roles.OnPostAddRole(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil);
                    break;
                case "CustomerData":
                    gobjLocalTier.CustomerData.OnPostAddProcessing(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil);
                    break;
                case "DataAcquisitionProfiles":
                    gobjLocalTier.DataAcquisition.PostAddProfile(provider);
                    break;
                case "DataAcquisitionStateCodes":
                    gobjLocalTier.DataAcquisition.PostAddInputStateCode(provider);
                    break;
                default:
                return _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
            }
            return true;
        }

        /// <summary>
        /// AddressBookEntries returns true with no processing at all. DataAcquisitionProfiles
        /// returns only the local delete result, and the delegate is not called for it.
        /// </summary>
        public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            switch (gridId)
            {
                case "AddressBookEntries":
                    return true;
                case "Network":
                    // For a deleted network, the emergency duress function key is cleared when the
                    // handler finds it necessary, and then the delegate's delete handling decides
                    // the result.
                    gobjLocalTier.Emergency.ClearEmergencyDuressFunctionKeyIfRequired(provider, _primaryTier.Messenger, (FunctionKeys)gobjLocalTier.KeySettings);
                    return _delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
                case "DataAcquisitionProfiles":
                    return gobjLocalTier.DataAcquisition.PostDeleteProfile(provider, _primaryTier.Messenger);
               default:
                    return _delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
            }
        }

        /// <summary>
        /// Only CustomerData inserts are handled locally, and they always return true. Every other
        /// grid returns the delegate's result.
        /// </summary>
        public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
        {
            switch(gridId)
            {
                case "CustomerData":
                    gobjLocalTier.CustomerData.OnPostInsertProcessing(provider, recordNumber, (LabelUtil)gobjLocalTier.AlphaLabelUtil);
                    break;
                default:
                    return _delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
            }
            return true;
        }

        /// <summary>
        /// The delegate processes the read first, and then the local collections are rebuilt in
        /// this order.
        /// </summary>
        public void PostReadProcessing(Iprovider provider, string tierName)
        {
            _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);

            // ProgIO collections are initialised from the primary tier before function keys are
            // generated and before the per-feature read handlers run.
            gobjLocalTier.ProgIO.InitialiseProgIOCollections(_primaryTier);

            
            ((clsKeySettingsBase)gobjLocalTier.KeySettings).GenerateFunctionKeysFromHeadAndTorso(_primaryTier, false);

            gobjLocalTier.Roles.OnPostReadProcessing(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil);
            gobjLocalTier.AddressBookPrefixIdent.OnPostReadProcessing(_primaryTier);
            
            gobjLocalTier.AddressBookEntry.OnPostReadProcessing(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil);
            gobjLocalTier.CustomerData.OnPostReadProcessing(provider);
            // Reads the technician PIN from head partition item 86. The format-style name and the
            // single-field name are passed in the opposite order from the call in
            // PreWriteProcessing.
            gobjLocalTier.SecurityPinCode.OnPostReadProcessing(provider.HeadPartition.Items[86], "DSDBM_TECHNICIAN_ACCESS_PIN{0}", "DSDBM_TECHNICIAN_ACCESS_PIN_CODE");
            gobjLocalTier.DataAcquisition.PostReadProcessing(provider, _primaryTier.Messenger);
        }

        /// <summary>
        /// Mirrors PostReadProcessing, but the address book is prepared before the delegate's
        /// pre-write step, and the function keys are written back to head and torso after it.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider, string tierName)
        {
            // Prefix identifiers are handled first, before the address book entries are cleared
            // and sorted.
            gobjLocalTier.AddressBookPrefixIdent.OnPreWriteProcessing(_primaryTier);

            //Sort the address book entry before input verification
            gobjLocalTier.AddressBookEntry.ClearUnusedFields(provider);
            gobjLocalTier.AddressBookEntry.SortAddressBookItems(provider);

            // The delegate's pre-write step runs on address book items that are already cleared
            // and sorted.
            _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);

            ((clsKeySettingsBase)gobjLocalTier.KeySettings).SetFunctionKeysToHeadAndTorso(_primaryTier, false);

            // The role handler also gets the address book entry object, so roles are written with
            // reference to the entries as they stand after sorting.
            gobjLocalTier.Roles.OnPreWriteProcessing(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil, gobjLocalTier.AddressBookEntry);

            gobjLocalTier.RadioUnitId.OnPreWriteProcessing(provider);

            // The lambda lets the address book handler look up CIB records by provider index,
            // field index and record count. It always asks for one-based indexing through
            // CVOptBase.optBaseOne.
            gobjLocalTier.AddressBookEntry.OnPreWriteProcessing(provider, (LabelUtil)gobjLocalTier.AlphaLabelUtil, (zProviderIndex, zFieldIndex, RecordCount) => gobjLocalTier.Cib.FindCibRecord(zProviderIndex, zFieldIndex, RecordCount, CVOptBase.optBaseOne));

            gobjLocalTier.CustomerData.OnPreWriteProcessing(provider);

            // Same PIN field as in PostReadProcessing, with the two name arguments reversed to run
            // the conversion the other way.
            gobjLocalTier.SecurityPinCode.OnPreWriteProcessing(provider.HeadPartition.Items[86], "DSDBM_TECHNICIAN_ACCESS_PIN_CODE", "DSDBM_TECHNICIAN_ACCESS_PIN{0}");

            // Call queue idle display flags are updated from the primary tier's current provider,
            // not from the provider argument, using the current function keys and menu.
            gobjLocalTier.CallQueue.UpdateIdleDisplayCallQueueFlags(_primaryTier.CurrentProvider, (FunctionKeys)gobjLocalTier.KeySettings, (Menu)gobjLocalTier.Menu);

            gobjLocalTier.DataAcquisition.PreWriteProcessing(provider);
        }

        /// <summary>
        /// Both UI transforms are delegated without change.
        /// </summary>
        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);
        }

        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            return _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);
        }

        /// <summary>
        /// The UIID is upper-cased before matching, so "dsdbm_address_book_entry_id" and
        /// "DSDBM_ADDRESS_BOOK_ENTRY_ID" both match. Fixed relationships are built from an item
        /// index, a key field, a label field and a flag, and zone and channel relationships depend
        /// on the record.
        /// </summary>
        public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            switch (foreignKeyUiid.ToUpper())
            {
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID":
                    return new ForeignKeyRelationship(106, "DSDBM_MPT_NETWORK_IDTRACKER",
                                                          "DSDBM_MPT_NETWORK_LABEL", true);
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID":
                    return new ForeignKeyRelationship(180, "DSDBM_ADDRESS_BOOK_ENTRY_ID",
                                                          "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL", true);
                case "DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID":
                    return new ForeignKeyRelationship(183, "DSDBM_ADDRESS_BOOK_ROLE_ID",
                                                          "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL", false);
                // Zone and channel-or-group relationships for global presets come from the analog
                // helper, and the P25 and conventional ones below come from the P25 helper. Both
                // use the given record number.
                case "DSDBM_GLOBAL_PRESET_ZONE": 
                    return gobjLocalTier.AddressBookEntry.GetAnalogZoneChannelGroupRelationship().GetZoneRelationship(provider, foreignKeyRecordNumber);
                case "DSDBM_GLOBAL_PRESET_CHAN_GROUP": 
                    return gobjLocalTier.AddressBookEntry.GetAnalogZoneChannelGroupRelationship().GetChannelOrGroupRelationship(provider, foreignKeyRecordNumber);
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID":
                    return gobjLocalTier.AddressBookEntry.GetP25ZoneChannelGroupRelationship().GetZoneRelationship(provider, foreignKeyRecordNumber);
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP":
                    return gobjLocalTier.AddressBookEntry.GetP25ZoneChannelGroupRelationship().GetChannelOrGroupRelationship(provider, foreignKeyRecordNumber);
                // Each set-ID key returns the parent relationship. The matching member key returns
                // the child relationship, which is tied to its set-ID field in item 1802 for the
                // given record.
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID":
                    return new XpaCore.CommonTier.ForeignKeyRelationships.TalkgroupForeignKeyRelationship().GetParentRelationship();
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP":
                    return new XpaCore.CommonTier.ForeignKeyRelationships.TalkgroupForeignKeyRelationship().GetChildRelationship(provider, 1802,
                                        "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", foreignKeyRecordNumber);
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID":
                    return new XpaCore.CommonTier.ForeignKeyRelationships.CallListForeignKeyRelationship().GetParentRelationship();
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID":
                    return new XpaCore.CommonTier.ForeignKeyRelationships.CallListForeignKeyRelationship().GetChildRelationship(provider, 1802,
                                                               "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID", foreignKeyRecordNumber);
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID":
                    return new XpaCore.CommonTier.ForeignKeyRelationships.PhoneCallForeignKeyRelationship().GetParentRelationship();
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID":
                    return new XpaCore.CommonTier.ForeignKeyRelationships.PhoneCallForeignKeyRelationship().GetChildRelationship(provider, 1802,
                                                               "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", foreignKeyRecordNumber);

                // The state code ID field itself gets an empty relationship. The active and
                // inactive state code fields both point to that ID and show its description.
                case "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID": 
                    return new EmptyForeignKeyRelationship();
                case "DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE":
                case "DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE":
                    return new ForeignKeyRelationship(198, "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID",
                                                      "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION", false);

                // Network and MPT profile fields share one relationship to the profile ID, and the
                // profile's virtual label is used as the display text.
                case "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID":
                case "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID":
                    return new ForeignKeyRelationship(196, "DSDBM_DATA_ACQUISITION_PROFILE_ID",
                                                      "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL", false);

                default:
                    return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
            }
        }

        /// <summary>
        /// Matching is case-insensitive here too. For zone and channel fields, InsertZero is called
        /// only when the record's stored value is still zero. For example, a preset record with
        /// zone 0 and channel 0 gets it, but a preset record with zone 5 does not.
        /// </summary>
        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            switch (uiid.ToUpper())
            {
                // These three fields always call InsertZero, whatever the record holds.
                case "DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID":
                case "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID":
                case "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID":
                    comboItems.InsertZero();
                    break;
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID":
                    if (provider.Items[1802]["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].get_ValueLong(recordNumber) == 0)
                        comboItems.InsertZero();
                    break;
                // The channel list gets InsertZero only when both the zone and the channel of that
                // record in item 1802 are zero.
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP": 
                    if (provider.Items[1802]["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].get_ValueLong(recordNumber) == 0
                        && provider.Items[1802]["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"].get_ValueLong(recordNumber) == 0)
                        comboItems.InsertZero();
                    break;
                case "DSDBM_GLOBAL_PRESET_ZONE": 
                    if (provider.Items[1803]["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(recordNumber) == 0)
                        comboItems.InsertZero();
                    break;
                // Same two-field test as the P25 channel, made against item 1803.
                case "DSDBM_GLOBAL_PRESET_CHAN_GROUP": 
                    if (provider.Items[1803]["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(recordNumber) == 0
                        && provider.Items[1803]["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(recordNumber) == 0)
                        comboItems.InsertZero();
                    break;
                // The state code ID combo is filled by the data acquisition handler, and the
                // delegate is not consulted.
                case "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID":
                    gobjLocalTier.DataAcquisition.PopulateInputStateCodeIdCombo(provider, comboItems);
                    break;
                default:
                    _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
                    break;
            }
        }

        /// <summary>
        /// Both move methods do nothing when no delegate tier is set, and no rows are reordered
        /// here.
        /// </summary>
        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            if (_delegateTier != null)
                _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
        }

        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            if (_delegateTier != null)
                _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
        }

        #endregion
    }
}
