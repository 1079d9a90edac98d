/*
 * Acts as provider owner for the 9400 tier, answering data-level requests on its provider. It
 * handles fields whose mapping ID is in 1500–1999 and a few 9400 grids itself, and passes
 * everything else to the delegate tier's provider owner. Initialize must be called first, because
 * almost every member reads _primaryTier or _delegateTier. The read and write hooks run the
 * delegate first and then the 9400 conversions. Post-add and post-insert fall back to the delegate
 * only when the 9400 handler returns false.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using Microsoft.VisualBasic;
using Types;
using Tiers.T8100;

namespace Tiers.Tx9400
{
    public class Tx9400ProvOwn : IproviderOwner
    {
        /// <summary>
        /// The tier passed to Initialize. It supplies the current provider and is the tier handed
        /// to the 9400 helpers.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// The tier that receives every request not handled here.
        /// </summary>
        private Itier _delegateTier;

        public bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey,
            Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            return BackwardsCompatibility.RunBackwardsCompatibility(tier, sourceKey, sourceProvider, destKey, destProvider, lastBackwardsCompatibilityCall);
        }

        public string GetBandDesc(Iprovider provider)
        {
            // Reads the band enum from the "Band_t9k" field and returns the first two characters
            // of that band's display text. Strings.Left returns the whole text if it is shorter
            // than two characters.
            var bandId = provider.get_Field("Band_t9k").get_ValueLong();
            return Strings.Left(mod9000BandLimits.GetBandLimitsByBandEnum(bandId).Display, 2);
        }

        public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            var mappingId = provider.get_Field(uiid).MappingID;

            // The lower bound is inclusive and the upper bound exclusive, which gives the same
            // 1500–1999 range as the transform methods.
            if (mappingId >= 1500 && mappingId < 2000)
                return Tx9400ComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);

            // Combo items for all other mapping IDs come from the delegate.
            return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
        }

        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            uiid.ToUpperInvariant();
            // Changes to combo items, and foreign-key relationships below, are left entirely to
            // the delegate.
            _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
        }

        public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            foreignKeyUiid.ToUpperInvariant();
            return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
        }

        public void GetCurrentFrequencyRanges(ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor)
        {
            // Uses the band stored in the primary tier's current provider, so the ranges follow
            // whichever band is loaded.
            var band = _primaryTier.CurrentProvider.get_Field("Band_t9k").get_ValueLong();
            GetFrequencyRanges(ref band, ref rxMin, ref rxMax, ref txMin, ref txMax, ref divisor);
        }

        public void GetFrequencyRanges(ref int band, ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor)
        {
            // The band-limits entry is cloned before its values are read. Receive and transmit get
            // the same minimum and maximum, because a band entry holds only one range.
            var chanLimit = mod9000BandLimits.GetBandLimitsByBandEnum(band).Clone();
            rxMin = chanLimit.FreqMin;
            rxMax = chanLimit.FreqMax;
            txMin = chanLimit.FreqMin;
            txMax = chanLimit.FreqMax;
            divisor = chanLimit.Divisor;
        }

        public void Initialize(Itier tier, Itier delegateTier)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
        }

        public bool PostAddProcessing(Iprovider provider, string gridId)
        {
            // Short-circuits on true. For example, an unknown grid makes CheckAddedRecord return
            // false, so the delegate's post-add runs.
            return Tx9400PostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, provider, gridId) || _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
        }

        public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
        {
            return Tx9400PostAddProcessing.CheckInsertedRecord(_primaryTier, _delegateTier, provider, gridId, recordNumber) || _delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
        }

        public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            // Unlike add and insert, delete relies on RecordDeleted to call the delegate itself.
            return Tx9400PostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, provider, gridId, uiid, deletedRecordNumber);
        }

        public void PostReadProcessing(Iprovider provider, string tierName)
        {
            // The delegate reads first. Then the 9400 code maps Wi-Fi IP addresses out of their
            // raw form and lets the Bluetooth handler adjust the read data.
            _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesFromRaw(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPostRead(provider);
        }

        public void PreWriteProcessing(Iprovider provider, string tierName)
        {
            // This mirrors post-read: the delegate prepares first, then Wi-Fi addresses are mapped
            // back to raw, the Bluetooth pre-write step runs and received audio gain is disabled.
            _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesToRaw(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPreWrite(provider);
            TierSupport.gobjLocalTier.Audio.DisableReceivedAudioGain(provider);
        }

        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            var mappingId = field.MappingID;

            // For example, mapping IDs 1500 and 1999 are transformed here, while 1499 and 2000 go
            // to the delegate.
            if (mappingId > 1999 || mappingId < 1500) // Is mapping outside the transform template range?
                return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);

            return Tx9400TransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
        }

        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            var mappingId = field.MappingID;

            if (mappingId > 1999 || mappingId < 1500) // Is mapping outside the transform template range?
                return _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);

            return Tx9400TransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
        }

        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            // Record moves are only forwarded; when there is no delegate they do nothing.
            if (_delegateTier != null)
                _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
        }

        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            if (_delegateTier != null)
                _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
        }
    }
}
