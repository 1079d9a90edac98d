/*
 * Adapts a calibration tier to the provider-owner contract, mostly by passing each call to a
 * module-level helper together with the tier saved by Initialize. Initialize must run first,
 * because band description, combo items, both UI transforms and the pre-write steps all read that
 * stored tier. The post-add, post-insert and post-delete hooks report success without acting. The
 * frequency range queries throw NotSupportedException, and relationship lookup returns null.
 */
#nullable enable
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    public class clsCalTmaTpaProvOwn : Types.IproviderOwner
    {
        /// <summary>
        /// Set only by Initialize, which casts the incoming Itier to ICalTier.
        /// </summary>
        private Types.ICalTier? _primaryTier;
        public bool RunBackwardsCompatibility(Types.Itier objTier, string SourceKey, Types.Iprovider SourceProvider, string DestKey, Types.Iprovider DestProvider, bool blnLastBackwardsCompatibilityCall)
        {
            return modBackwardsCompatibility.BackwardsCompatibility(objTier, SourceKey, SourceProvider, DestKey, DestProvider, blnLastBackwardsCompatibilityCall);
        }
        public string GetBandDesc(Types.Iprovider objProvider)
        {
            // Reads record 1 of field Band_t9k_cal as a combo-box position, looks up the band
            // limits entry at that position and keeps the first two characters of its display
            // text; Strings.Left returns the whole text when it is shorter than two characters.
            return Strings.Left(_primaryTier.BandLimits.GetBandLimitsByComboBoxPosition(objProvider.get_Field("Band_t9k_cal").get_ValueLong(1)).Display, 2);
        }
        public bool GetComboItemsByUIID(Types.Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
        }
        public void ModifyComboItemsByUiid(Types.Iprovider provider, string uiid, int recordNumber, Types.ComboItems comboItems) { }
        public Types.IForeignKeyRelationship GetRelationshipsByUiid(Types.Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            // The null-forgiving operator lets null through, so callers get no relationship for
            // any key.
            return null!;
        }
        public void GetCurrentFrequencyRanges(ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            // Both frequency range methods throw for every input, so their ref arguments are never
            // written.
            throw new NotSupportedException();
        }
        public void GetFrequencyRanges(ref int Band, ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string? Divisor)
        {
            throw new NotSupportedException();
        }
        public void Initialize(Types.Itier? objTier, Types.Itier? delegateTier)
        {
            // A null tier is stored as null; a non-null tier that is not an ICalTier throws
            // InvalidCastException here.
            _primaryTier = (Types.ICalTier?)objTier;
        }
        public bool PostAddProcessing(Types.Iprovider? provider, string? gridID)
        {
            return true;
        }
        public bool PostInsertProcessing(Types.Iprovider Provider, string? GridID, int RecordNr)
        {
            return true;
        }
        public bool PostDeleteProcessing(Types.Iprovider objProvider, string strGridID, string strUIID, int lngDeletedRecordNr)
        {
            return true;
        }
        public void PostReadProcessing(Types.Iprovider Provider, string TierName) { }
        public void PreWriteProcessing(Types.Iprovider Provider, string TierName)
        {
            // Runs before each write and sets two derived values on the stored tier, first the
            // VCXO sanity value and then the power level square roots.
            modvalCalTcxoVcoModDeviation.SetVCXOSanityValue(_primaryTier);
            modCal.SetPwrLevelSqrts(_primaryTier);
        }
        public bool TransformFromUI(Types.Iprovider provider, Types.IdbField field, int recordNumber)
        {
            // The module converts this field's value at the given record using the stored tier,
            // and its boolean result is passed straight back.
            return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
        }
        public bool TransformToUI(Types.Iprovider provider, Types.IdbField field, int recordNumber)
        {
            return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
        }
        public void MoveRecordDownByGridId(string gridId, int currentRow) { }
        public void MoveRecordUpByGridId(string gridId, int currentRow) { }
    }
}
