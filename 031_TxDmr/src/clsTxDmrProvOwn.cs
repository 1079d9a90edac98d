using System.Collections.Generic;
using Garteno.XpaPublicInterface;
using Types;
using T8200;
using T9000;
using System;

namespace TxDmr
{
    /// <summary>
    /// Provider owner for the TxDmr tier. Fields whose MappingID is in 1000..1499, plus the uiids
    /// named in the switches below, are handled here. Everything else is forwarded to the delegate
    /// tier's provider owner.
    /// </summary>
    public class clsTxDmrProvOwn : IproviderOwner
    {
        #region Defined Variables

        /// <summary>
        /// Both tiers are assigned only in Initialize and stay null until it runs. Only the two
        /// Move methods check for null; every other forwarding call assumes Initialize has already
        /// been called.
        /// </summary>
        Itier _primaryTier;
        Itier _delegateTier;

        #endregion

        #region Interface Implementation

        /// <summary>
        /// Backwards Compatibility refactors data in legacy formats to be usable by an updated TxDmr tier.
        /// It transforms data in funny formats, fixes bugs and simply takes care of values that are set to
        /// undefined. These transformations can only be executed once XIP data is received from the radio.
        /// </summary>
        /// <param name="objTier">the current tier</param>
        /// <param name="SourceKey">description of what was the data source</param>
        /// <param name="SourceProvider">provider with data as found on this radio</param>
        /// <param name="DestKey">intermittent data used to communicate between different core versions</param>
        /// <param name="destProvider">the current up to date provider, which is the exact clone of a card as it exists on the current radio</param>
        /// <param name="blnLastBackwardsCompatibilityCall">just a helper flag to ease up core version compatibility (can be ignored for the most part. </param>
        /// <returns></returns>
        public bool RunBackwardsCompatibility(Itier objTier, string SourceKey,
                          Iprovider SourceProvider, string DestKey,
                          Iprovider destProvider, bool blnLastBackwardsCompatibilityCall)
        {
            return modBackwardsCompatibility.BackwardsCompatibility(objTier, SourceKey,
                SourceProvider, DestKey, destProvider, blnLastBackwardsCompatibilityCall);
        }

        /// <summary>
        /// Print a brief and informative description of the provider
        /// </summary>
        public string GetBandDesc(Iprovider provider)
        {
            // Reads element 1 of the Band_t9k field as the band enumeration.
            int bandEnum = provider.get_Field("Band_t9k").get_ValueLong(1);
            // We've now got the Band enumeration; Instead of writing a block of Select Case
            // statements to determine frequency range I'll actually retrieve it from the band limits.
            var temp = mod9000BandLimits.GetBandLimitsByBandEnum(bandEnum);
            // Only the first two characters of the band's display text are returned. VB Left
            // returns the whole string when it is shorter than that.
            return Microsoft.VisualBasic.Strings.Left(temp.Display, 2);
        }

        /// <summary>
        /// Lists the display text of the band limits of every known band.
        /// </summary>
        public void GetBands(ref List<string> xComboItems)
        {
            /* Since we're doing this within the TxDmr module, we need to tell XIP the results
             * for all bands, not just the band set by the radio
             */
            xComboItems.Clear();
            // Band enumerations 0 through 12 are listed, 13 entries in all. The list is cleared
            // first, so the caller's previous items are discarded. Widen this bound if a band is
            // added to the limits table.
            for (var i = 0; i < 13; i++)
            {
                xComboItems.Add(mod9000BandLimits.GetBandLimitsByBandEnum(i).Clone().Display);
            }
        }


        /// <summary>
        /// This function overrides the function in XpaPublicInterface class to provide the combo semantics of
        /// combo items and their corresponding values. It would need to handle all the combo items. For
        /// combo items not handled by this function, GetComboItemsByUIID in the next tier should be called
        /// to make the handling propagate hierarchically.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="uiid"></param>
        /// <param name="recordNumber"></param>
        /// <param name="comboItems"></param>
        /// <returns></returns>
        public bool GetComboItemsByUIID(Iprovider provider, string uiid,
                                        int recordNumber, List<string> comboItems)
        {
            // Use MappingID to determine item belonging to this tier and make decisions on what to do about it.
            IdbField field = provider.get_Field(uiid);
            // This 1000..1499 range must stay in step with the ranges tested in TransformFromUI
            // and TransformToUI. Note that < 1500 and <= 1499 are the same test for an int.
            int mappingID = field.MappingID;

            // If the record being edited belongs to this tier get the mapping done by this tier else propagate
            // the call down one level.
            if (mappingID >= 1000 && mappingID < 1500)
            {
                // Once this tier claims the field, the delegate tier is not consulted for it.
                return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
            }

            return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
        }

        /// <summary>
        /// A method to override combo items generated elsewhere such as in a lower or the current tier.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="uiid"></param>
        /// <param name="comboItems"></param>
        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            // The uiid is matched case-insensitively. A uiid listed here never reaches the
            // delegate tier, so lower-tier changes to it are skipped.
            switch (uiid.ToUpper())
            {
                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                    // A zero entry is inserted only when the profile check returns false for this
                    // record.
                    if (!TierSupport.gobjLocalTier.DmrConventionalProfiles.IsNetworkTypeDmrConventional(provider, recordNumber))
                    {
                        comboItems.InsertZero();
                    }
                    break;

                case "DSDBM_CHANNEL_TALKGROUP_ID":
                    // The channel check also needs the conventional profiles collection, which it
                    // is given here.
                    if (!TierSupport.gobjLocalTier.DmrConventionalChannels.IsNetworkTypeDmrConventional(provider, recordNumber, TierSupport.gobjLocalTier.DmrConventionalProfiles))
                    {
                        comboItems.InsertZero();
                    }
                    break;

                // These two uiids always get a zero entry, with no condition.
                case "DSDBM_NETWORK_CALLID_SET_ID":
                case "DSDBM_NETWORK_STATUSID_SET_ID":
                    comboItems.InsertZero();
                    break;

                case "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID":
                    // A zero entry is added only when encryption is not enabled for this record.
                    if (!TierSupport.gobjLocalTier.DmrEncryption.IsEncryptionEnabled(provider, recordNumber))
                    {
                        comboItems.InsertZero();
                    }
                    break;

                default:
                    _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
                    break;
            }
        }

        /// <summary>
        /// Method implementation to list FK Relationship descriptions
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="foreignKeyUiid"></param>
        /// <param name="foreignKeyRecordNumber"></param>
        /// <returns></returns>
        public IForeignKeyRelationship GetRelationshipByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            switch (foreignKeyUiid.ToUpper())
            {
                case "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID":
                    // Only the crypto network key uiid is resolved here; any other foreign key
                    // goes to the delegate tier.
                    return new ForeignKeyRelationship(179, "DSDBM_DMR_CRYPTO_KEY_ID", "DSDBM_DMR_CRYPTO_KEY_ID", false);
            }

            return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
        }

        /// <summary>
        /// This is an explicit interface implementation. It maps the interface's plural method name
        /// onto the public singular method, so both routes return the same result.
        /// </summary>
        IForeignKeyRelationship IproviderOwner.GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            return GetRelationshipByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
        }

        /// <summary>
        /// Get current frequency min and max
        /// </summary>
        public void GetCurrentFrequencyRanges(ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref String Divisor)
        {
            // Get the current provider. This is needed to determine current band.
            int bandEnum = _primaryTier.CurrentProvider.get_Field("Band_t9k").get_ValueLong(1);
            // The band comes from the primary tier's current provider, not from a provider passed
            // in by the caller.
            GetFrequencyRanges(ref bandEnum, ref RxMin, ref RxMax, ref TxMin, ref TxMax, ref Divisor);
        }

        /// <summary>
        /// Return appropriate frequency limits and divisor for band radio is tuned to.
        /// </summary>
        public void GetFrequencyRanges(ref int Band, ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref String Divisor)
        {
            // Band is passed by ref but never assigned here, so the caller's value is unchanged.
            T9000.ChanBandLimits limits = mod9000BandLimits.GetBandLimitsByBandEnum(Band);

            // Get a clone of the appropriate ChanBandLimits class and copy the limits into the output variables.
            T9000.ChanBandLimits xpaChanBandLimit = limits.Clone();
            // Rx and Tx are given identical limits, both taken from the single FreqMin/FreqMax
            // pair of the band.
            RxMin = xpaChanBandLimit.FreqMin;
            RxMax = xpaChanBandLimit.FreqMax;
            TxMin = xpaChanBandLimit.FreqMin;
            TxMax = xpaChanBandLimit.FreqMax;
            Divisor = xpaChanBandLimit.Divisor;
        }

        /// <summary>
        /// This must be called before any other member that forwards calls or reads the current
        /// provider.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
        }

        /// <summary>
        /// Called by Core after an item is added (not inserted)
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="gridId"></param>
        /// <returns></returns>
        public bool PostAddProcessing(Iprovider provider, String gridId)
        {
            // The || short-circuits. The delegate's PostAddProcessing runs only when
            // CheckAddedRecord returns false, and the call returns true if either one handled the
            // record.
            return modPostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, provider, gridId)
                    || _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
        }

        /// <summary>
        /// Called by Core after an item is inserted before another item - override this to update
        /// linked items
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="gridId"></param>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
        {

            // Same short-circuit rule as for add: the delegate tier is asked only when this tier's
            // check returns false.
            return modPostAddProcessing.CheckInsertedRecord(_primaryTier, _delegateTier, provider, gridId, recordNumber)
                    || _delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
        }


        /// <summary>
        /// Called by Core after an item is deleted
        /// </summary>
        /// <param name="provider">Reference to the current Provider</param>
        /// <param name="gridId">Identifies the cards dataset to the provider (not currently used)</param>
        /// <param name="uiid">Unique identifier for current grid</param>
        /// <param name="deletedRecordNumber">Number of deleted element, in the worst case it is "-1", which means all records are deleted from the grid</param>
        public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {

            // Deletion is not forwarded here. The delegate tier is passed to RecordDeleted, and
            // any forwarding is left to it. deletedRecordNumber may be -1.
            return modPostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, provider, gridId, uiid, deletedRecordNumber);

        }

        /// <summary>
        /// Called by the XPA Core after the contents of a provider has been loaded.  Override the event
        /// to perform any post-processing on the provider that may be required (ie. translating data
        /// provided by XIP into a format that can be used by Core).
        /// </summary>
        public void PostReadProcessing(Iprovider provider, string tierName)
        {
            // Profile labels are set before the delegate tier processes the provider. Every step
            // below runs after the delegate, so each one sees data the lower tier has already
            // post-processed. Keep this order when adding steps.
            TierSupport.gobjLocalTier.TrunkedChannels.SetProfileLabels(provider);
            _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);
            TierSupport.gobjLocalTier.TrunkedNetworks.OnPostRead(provider);
            TierSupport.gobjLocalTier.NetworkIdentity.OnPostRead(provider);
            TierSupport.gobjLocalTier.Acquisition.UpdateAcquisitionDataOnUi(provider, _primaryTier.Messenger);
            TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnPostRead(provider);
            TierSupport.gobjLocalTier.DmrEncryption.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesFromRaw(provider);
            TierSupport.gobjLocalTier.RemoteUpdate.MapIPAddressesFromRaw(provider);
            TierSupport.gobjLocalTier.FleetIdentity.PostReadProcessing(provider);
            // Key settings work on the primary tier instead of on the provider.
            TierSupport.gobjLocalTier.KeySettings.OnPostReadProcessing(_primaryTier);
            TierSupport.gobjLocalTier.Matrix.OnPostReadProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.PopulateAllEmergencyWorkgroups(provider);
            TierSupport.gobjLocalTier.TrunkedSelectors.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.ConventionalSelectors.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPostRead(provider);
            // MDC1200 post-read is skipped for the tri-mode programming tier.
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tierName))
            {
                TierSupport.gobjLocalTier.MDC1200.OnPostRead(provider);
            }
            
        }

        /// <summary>
        /// Called by the XPA Core before data is written to the XIP cache.  Override this event
        /// to translate the contents of the Core provider contents into a form that XIP is expecting.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider, string tierName)
        {
            // The virtual-to-raw copy for workgroup subscriptions is done before the delegate
            // tier's pre-write. The rest of the subscription pre-write runs later, after the
            // delegate returns.
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.CopyVirtualToRaw(provider);
            _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);

            // The steps from here on run after the lower tier's pre-write, in this fixed order.
            TierSupport.gobjLocalTier.TrunkedNetworks.OnPreWrite(provider);
            TierSupport.gobjLocalTier.NetworkIdentity.OnPreWrite(provider);
            TierSupport.gobjLocalTier.Acquisition.OnPreWrite(provider);
            TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnPreWrite(provider);
            TierSupport.gobjLocalTier.DmrEncryption.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesToRaw(provider);
            TierSupport.gobjLocalTier.RemoteUpdate.MapIPAddressesToRaw(provider);
            TierSupport.gobjLocalTier.FleetIdentity.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.KeySettings.OnPreWriteProcessing(_primaryTier);
            TierSupport.gobjLocalTier.Matrix.OnPreWriteProcessing(provider);
            TierSupport.gobjLocalTier.TrunkedSelectors.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PreWriteProcessing(provider);
            // The emergency workgroup transform runs before the not-scannable updates for
            // workgroups and zones.
            TierSupport.gobjLocalTier.DmrWorkgroups.TransformEmergencyWorkgroupFromUi(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.UpdateNotScannableField(provider);
            TierSupport.gobjLocalTier.DmrZones.UpdateNotScannableField(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPreWrite(provider);
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tierName))
            {
                // As on read, MDC1200 is left out for the tri-mode programming tier.
                TierSupport.gobjLocalTier.MDC1200.OnPreWrite(provider);
            }
        }

        /// <summary>
        /// Translates data provided by UI into a format that XIP is expecting
        /// </summary>
        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            switch (field.MappingID)
            {
                // This is the same 1000..1499 ownership range used by GetComboItemsByUIID, written
                // as a pattern guard.
                case var @case when @case <= 1499 && @case >= 1000:
                    return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
                default:
                    return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);
            }
        }

        /// <summary>
        /// Translates data provided by XIP into a format that that UI is expecting
        /// </summary>
        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            switch (field.MappingID)
            {
                // This is the same ownership range as TransformFromUI, so both conversion
                // directions go to the same tier for a given field.
                case var @case when @case <= 1499 && @case >= 1000:
                    return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
                default:
                    return _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);
            }
        }
        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            // Record moves are never done by this tier. Without a delegate tier the call does
            // nothing.
            if (_delegateTier != null)
            {
                _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
            }
        }

        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            if (_delegateTier != null)
            {
                _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
            }
        }

        #endregion
    }
}
