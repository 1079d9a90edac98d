/*
 * Answers the provider-owner calls of the TMB/TPD calibration tier, passing its own tier to module
 * routines and sending the rest to the provider owner of the delegate tier. For UI transforms both
 * are asked in turn, this tier first. Version migration and combo lists are answered here alone,
 * and every other member forwards its arguments untouched and returns what the delegate's owner
 * returns. The tier calls Initialize from Activate with itself and from InitializeAsDelegate with
 * the tier it serves.
 */
using System.Collections.Generic;
using Types;

namespace Tiers.CalTmbTpd
{
    /// <summary>
    /// Provider owner of the TMB/TPD calibration tier: its own version migration (database 0006 and
    /// 0007), transforms and combo lists; everything else is the TMA/TPA calibration tier's, the
    /// delegate, whose owner works on the tier set in Initialize.
    /// </summary>
    public class clsCalTmbTpdProvOwn : IproviderOwner
    {
        /// <summary>
        /// Handed to this class's own module routines as the tier they work on.
        /// </summary>
        private ICalTier _primaryTier;
        /// <summary>
        /// Its ProviderOwner receives every call this class does not answer itself.
        /// </summary>
        private ICalTier _delegateTier;

        /// <summary>
        /// Must run before any other member.
        /// </summary>
        public void Initialize(Itier objTier, Itier delegateTier)
        {
            // Both are direct casts, so a tier that is not an ICalTier throws here rather than at
            // a later call.
            _primaryTier = (ICalTier)objTier;
            _delegateTier = (ICalTier)delegateTier;
        }

        public bool RunBackwardsCompatibility(Itier objTier, string SourceKey, Iprovider SourceProvider, string DestKey, Iprovider DestProvider, bool blnLastBackwardsCompatibilityCall)
        {
            // Migration uses neither stored tier; it passes the tier, keys and providers it is
            // given straight to the module routine and returns its result.
            return modBackwardsCompatibility.BackwardsCompatibility(objTier, SourceKey, SourceProvider, DestKey, DestProvider, blnLastBackwardsCompatibilityCall);
        }

        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            // The || stops at a true result, so the delegate's owner is asked only when this
            // tier's routine returns false and is not asked to transform the same field again.
            return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber) || _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);
        }

        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber) || _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);
        }

        public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            // Unlike the transforms, a false from this tier's routine is returned as it is, while
            // ModifyComboItemsByUiid goes only to the delegate.
            return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
        }

        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
        }

        public string GetBandDesc(Iprovider objProvider)
        {
            return _delegateTier.ProviderOwner.GetBandDesc(objProvider);
        }

        public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
        }

        public void GetCurrentFrequencyRanges(ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            _delegateTier.ProviderOwner.GetCurrentFrequencyRanges(ref RxMin, ref RxMax, ref TxMin, ref TxMax, ref Divisor);
        }

        public void GetFrequencyRanges(ref int Band, ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            _delegateTier.ProviderOwner.GetFrequencyRanges(ref Band, ref RxMin, ref RxMax, ref TxMin, ref TxMax, ref Divisor);
        }

        public bool PostAddProcessing(Iprovider provider, string gridID)
        {
            // The post-add, insert, delete, read and pre-write hooks all go to the delegate's
            // owner, so grid and record handling is the delegate's.
            return _delegateTier.ProviderOwner.PostAddProcessing(provider, gridID);
        }

        public bool PostInsertProcessing(Iprovider Provider, string GridID, int RecordNr)
        {
            return _delegateTier.ProviderOwner.PostInsertProcessing(Provider, GridID, RecordNr);
        }

        public bool PostDeleteProcessing(Iprovider objProvider, string strGridID, string strUIID, int lngDeletedRecordNr)
        {
            return _delegateTier.ProviderOwner.PostDeleteProcessing(objProvider, strGridID, strUIID, lngDeletedRecordNr);
        }

        public void PostReadProcessing(Iprovider Provider, string TierName)
        {
            _delegateTier.ProviderOwner.PostReadProcessing(Provider, TierName);
        }

        public void PreWriteProcessing(Iprovider Provider, string TierName)
        {
            _delegateTier.ProviderOwner.PreWriteProcessing(Provider, TierName);
        }

        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
        }

        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
        }
    }
}
