/*
 * Serves as the Tx9400 provider owner, deciding for each request whether the local Tx9400 modules
 * handle it or the delegate tier's provider owner does. Field transforms and combo lists use the
 * field's mapping ID: IDs from 1500 to 1999 go to the local modules, and all others go to the
 * delegate. Band names and frequency limits come from the T9000 band-limit tables. Read and write
 * hooks run the delegate first and then apply local fix-ups through TierSupport.gobjLocalTier.
 * Initialize must run before the other members, because most of them dereference _primaryTier or
 * _delegateTier without a check.
 */
using System.Collections.Generic;
using Types;

namespace Tx9400
{

    public class clsTx9400ProvOwn : IproviderOwner
    {
        private Itier _primaryTier;
        private Itier _delegateTier;

        public bool RunBackwardsCompatibility(Itier tier, string SourceKey, Iprovider SourceProvider, string DestKey, Iprovider destProvider, bool blnLastBackwardsCompatibilityCall)
        {
            return modBackwardsCompatibility.BackwardsCompatibility(tier, SourceKey, SourceProvider, DestKey, destProvider, blnLastBackwardsCompatibilityCall);
        }
        
        public string GetBandDesc(Iprovider objProvider)
        {
            // Looks up the band-limit entry for the provider's channel band value and keeps at
            // most the first two characters of its display text, because VB Left returns the whole
            // string when it is shorter.
            return Microsoft.VisualBasic.Strings.Left(T9000.mod9000BandLimits.GetBandLimitsByBandEnum(objProvider.get_Field(Partitions.Channels.band).get_ValueLong()).Display, 2);
        }  
              
        /// <summary>
        /// Clears the list and then adds band enums 0 through 12 inclusive, which gives 13 entries.
        /// Each combo index therefore equals its band enum value; for example, index 3 shows band
        /// 3's display text.
        /// </summary>
        public void GetBands(ref List<string> xComboItems)
        {
            T9000.ChanBandLimits objChanBandLimits = default(T9000.ChanBandLimits);
            xComboItems.Clear();
            for (int i = 0; i <= 12; i++)
            {
                objChanBandLimits = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(i).Clone();
                xComboItems.Add(objChanBandLimits.Display);
            }
        }

        public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            int uiidMappingId = provider.get_Field(uiid).MappingID;
            // The local range is inclusive at both ends: mapping ID 1500 or 1999 is served
            // locally, while 1499 or 2000 falls through to the delegate.
            if ((uiidMappingId >= 1500) && (uiidMappingId <= 1999))
            {
                return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
            }
            return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
        }

        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            uiid.ToUpper();
            _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
        }

        public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            foreignKeyUiid.ToUpper();
            return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
        }

        public void GetCurrentFrequencyRanges(ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            // Reads the band from the primary tier's current provider, not from any provider
            // passed in, so the result follows whichever record is current.
            int Band = _primaryTier.CurrentProvider.get_Field(Partitions.Channels.band).get_ValueLong();
            GetFrequencyRanges(ref Band, ref RxMin, ref RxMax, ref TxMin, ref TxMax, ref Divisor);
        }

        public void GetFrequencyRanges(ref int Band, ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            // Rx and Tx both receive the same band minimum and maximum, so no separate transmit
            // limits are given per band. Band is passed by ref but is only read.
            T9000.ChanBandLimits objChanBandLimits = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(Band).Clone();
            RxMin = objChanBandLimits.FreqMin;
            RxMax = objChanBandLimits.FreqMax;
            TxMin = objChanBandLimits.FreqMin;
            TxMax = objChanBandLimits.FreqMax;
            Divisor = objChanBandLimits.Divisor;
        }

        public void Initialize(Itier tier, Itier delegateTier)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
        }

        public bool PostAddProcessing(Iprovider provider, string gridId)
        {
            // The || short-circuits: if the local check returns true, the delegate's post-add step
            // is not called. The delegate runs only when the local check returns false.
            return modPostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, ref provider, ref gridId) || _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
        }

        public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
        {
            return modPostAddProcessing.CheckInsertedRecord(ref _primaryTier, _delegateTier, ref provider, ref gridId, ref recordNumber) || _delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
        }

        public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            // Unlike add and insert, delete goes only to the local module, which receives the
            // delegate tier and decides for itself whether to involve it.
            return modPostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, ref provider, gridId, uiid, deletedRecordNumber);
        }

        public void PostReadProcessing(Iprovider provider, string tierName)
        {
            // The delegate's read processing runs first, and the local helpers then adjust the
            // data it left. Voice annunciation reads the primary tier's current provider, while
            // the Wi-Fi, remote-update and Bluetooth steps use the provider passed in.
            _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);
            TierSupport.gobjLocalTier.VoiceAnnunciation.PostReadProcessing(_primaryTier.CurrentProvider);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesFromRaw(provider);
            TierSupport.gobjLocalTier.RemoteUpdate.MapIPAddressesFromRaw(provider);
            TierSupport.gobjLocalTier.KeySettings.OnPostReadProcessing(_primaryTier);
            TierSupport.gobjLocalTier.Bluetooth.OnPostRead(provider);
        }

        public void PreWriteProcessing(Iprovider provider, string tierName)
        {
            // This mirrors PostReadProcessing: the delegate runs first, then function keys are set
            // and IP addresses are mapped back to their raw form. Received-audio gain is disabled
            // last.
            _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);
            TierSupport.gobjLocalTier.KeySettings.SetFunctionKeysToHeadAndTorso(_primaryTier, false);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesToRaw(provider);
            TierSupport.gobjLocalTier.RemoteUpdate.MapIPAddressesToRaw(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPreWrite(provider);
            TierSupport.gobjLocalTier.Audio.DisableReceivedAudioGain(provider);
        }

        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            int FieldMappingId = field.MappingID;

            // This range test is the inverse of the one in GetComboItemsByUIID, so the same
            // mapping IDs from 1500 to 1999 are handled locally here.
            if ((FieldMappingId > 1999) || (FieldMappingId < 1500)) //Is it in our range?
                return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber); //No, Go to delegate provider

            return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
        }

        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            int FieldMappingId = field.MappingID;

            if ((FieldMappingId > 1999) || (FieldMappingId < 1500))//Is it in our range?
                return _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);//No, Go to delegate provider

            return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
        }

        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            // These moves are the only methods that tolerate a missing delegate; with none set,
            // the call does nothing.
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
    }
}
