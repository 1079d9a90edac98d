/*
 * Adapts the TxDmr tier to the provider-owner contract by routing each request either to TxDmr
 * code or to the delegate tier's provider owner. Requests for fields whose MappingID lies in
 * 1000–1499 go to TxDmr code, and anything else is forwarded to the delegate. Read and write hooks
 * run a fixed sequence of feature handlers on the shared TierSupport.gobjLocalTier around the
 * delegate's own hook. Initialize must run before any other member, because both stored tiers
 * start out null.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Tiers.T8100;
using XpaCore;
using XpaCore.CommonTier;
using Tiers.TxDmr.Traffic;
using Garteno.DataSchema;

namespace Tiers.TxDmr
{
    /// <summary>
    /// TxDmrTier.Activate and InitializeAsDelegate create the link between this owner and its tiers
    /// by calling Initialize.
    /// </summary>
    public class TxDmrProvOwn : Types.IproviderOwner
    {
        /// <summary>
        /// Primary tier passed to TxDmr helpers; it supplies CurrentProvider and Messenger.
        /// </summary>
        private Types.Itier _primaryTier;
        /// <summary>
        /// Tier that receives every request this class does not handle itself; null until
        /// Initialize runs.
        /// </summary>
        private Types.Itier _delegateTier;
       
        public bool RunBackwardsCompatibility( Types.Itier tier, string sourceKey,
                                  Types.Iprovider sourceProvider, string destKey,
                                  Types.Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            // Passes all arguments straight to the shared BackwardsCompatibility routine, with no
            // TxDmr-specific step.
            return BackwardsCompatibility.RunBackwardsCompatibility(tier, sourceKey, sourceProvider, destKey, destProvider, lastBackwardsCompatibilityCall);
        }
        public string GetBandDesc(Types.Iprovider provider)
        {
            // The band enum is read from record 1 of Band_t9k.
            int eBand = provider.get_Field("Band_t9k").get_ValueLong(1);
            // Strings.Left keeps at most the first two characters of the band's Display text.
            return Strings.Left(mod9000BandLimits.GetBandLimitsByBandEnum(eBand).Display, 2);
        }

        public bool GetComboItemsByUIID(Types.Iprovider provider, string uiid, int recordNumber, List<String> comboItems)
        {
            // The field's MappingID decides who builds the list, using the same 1000–1499 window
            // as TransformFromUI and TransformToUI.
            int mappingId = provider.get_Field(uiid).MappingID;
            if (mappingId >= 1000 && mappingId < 1500)
                return TxDmrComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
            else
                return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
        }

        public void ModifyComboItemsByUiid(Types.Iprovider provider, string uiid, int recordNumber, Types.ComboItems comboItems)
        {
            // Uppercasing with the invariant culture makes the case labels match regardless of the
            // caller's casing.
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_DMR_NAT_LIST_SET_ID":
                    comboItems.InsertZero();
                    break;
                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                    // The network talkgroup list gets InsertZero only when the record's network
                    // type is not DMR conventional.
                    if (!TierSupport.gobjLocalTier.DmrConventionalProfiles.IsNetworkTypeDmrConventional(provider, recordNumber))
                        comboItems.InsertZero();
                    break;
                case "DSDBM_CHANNEL_TALKGROUP_ID":
                    // Same rule as the network talkgroup case, but the check goes through the
                    // channel's link to the conventional profiles.
                    if (!TierSupport.gobjLocalTier.DmrConventionalChannels.IsNetworkTypeDmrConventional(provider, recordNumber, TierSupport.gobjLocalTier.DmrConventionalProfiles))
                        comboItems.InsertZero();
                    break;
                case "DSDBM_NETWORK_CALLID_SET_ID":
                case "DSDBM_NETWORK_STATUSID_SET_ID":
                    comboItems.InsertZero();
                    break;
                case "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID":
                    // Passing false checks the non-T2 encryption setting; the T2 case below passes
                    // true.
                    if (!TierSupport.gobjLocalTier.DmrEncryption.IsEncryptionEnabled(provider, recordNumber, false))
                        comboItems.InsertZero();
                    break;
                case "DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID":
                    if (!TierSupport.gobjLocalTier.DmrEncryption.IsEncryptionEnabled(provider, recordNumber, true))
                        comboItems.InsertZero();
                    break;
                case "DATACCDIPORT" :
                case "DSDBM_RAP_SERIAL_PORT":
                case "GPSSERIALPORT":
                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                case "DSDBM_RADIO_LOGGING_PORT":
                    // All five serial-port UIIDs share one TCP/IP port list adjustment and skip
                    // the delegate.
                    TierSupport.gobjLocalTier.SerialPortSettings.ModifyTcpIpPortComboItems(provider, comboItems);
                    break;
                default:
                    // Any UIID not listed above is left entirely to the delegate tier.
                    _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
                    break;

            }
        }

        public Types.IForeignKeyRelationship GetRelationshipsByUiid(Types.Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            switch (foreignKeyUiid.ToUpperInvariant() )
            {
                case "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID":
                    // The lambda receives the provider and record number. It keeps only key
                    // records whose key type is cpdmcr_cryptoKeyDmrSuperEnhanced, so this UIID
                    // offers a narrower choice than the T2 case.
                    return new Types.ForeignKeyRelationship(179, "DSDBM_DMR_CRYPTO_KEY_ID", "DSDBM_DMR_CRYPTO_KEY_ID", false,  (p,r) => TierSupport.gobjLocalTier.DmrEncryption.GetKeyType(p, r) == cpdmcr_cryptoKeyType_t.cpdmcr_cryptoKeyDmrSuperEnhanced);

                case "DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID":
                    // Same target and field names as the case above but with no filter, so every
                    // key record qualifies.
                    return new Types.ForeignKeyRelationship(179, "DSDBM_DMR_CRYPTO_KEY_ID", "DSDBM_DMR_CRYPTO_KEY_ID", false);
                
                case "DSDBM_DMR_NAT_LIST_SET_ID":
                    return new Types.ForeignKeyRelationship(91, "DSDBM_NAT_LIST_SET_ID", "DSDBM_NAT_LIST_SET_VFIELD_LABEL", false);

                default:
                    return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
            }
        }

        /// <summary>
        /// The ranges belong to the band stored in the current provider of the primary tier.
        /// </summary>
        public void GetCurrentFrequencyRanges( ref Int32 rxMin,  ref Int32 rxMax,  ref Int32 txMin,  ref Int32 txMax, ref string divisor)
        {
            int eBand = _primaryTier.CurrentProvider.get_Field("Band_t9k").get_ValueLong(1);
            GetFrequencyRanges(ref eBand, ref rxMin, ref rxMax, ref txMin, ref txMax, ref divisor);
        }

        public void GetFrequencyRanges(ref Int32 band, ref Int32 rxMin, ref Int32 rxMax, ref Int32 txMin, ref Int32 txMax, ref string divisor)
        {
 	        // Reads from a Clone of the looked-up limits rather than the looked-up object.
 	        ChanBandLimits objChanBandLimits = mod9000BandLimits.GetBandLimitsByBandEnum(band).Clone();
            rxMin = objChanBandLimits.FreqMin;
            rxMax = objChanBandLimits.FreqMax;
            // Transmit limits are set equal to the receive limits because one band limit object
            // supplies both.
            txMin = objChanBandLimits.FreqMin;
            txMax = objChanBandLimits.FreqMax;
            // The band argument is passed by ref but is never reassigned here.
            divisor = objChanBandLimits.Divisor;
        }

        public void Initialize(Types.Itier tier, Types.Itier delegateTier)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
        }

        public bool PostAddProcessing(Types.Iprovider provider, string gridId)
        {
            // The || short-circuits: when CheckAddedRecord returns true the delegate's
            // PostAddProcessing is skipped, and only a false result lets the delegate run.
            return TxDmrPostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, provider, gridId) || _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
        }

        public bool PostInsertProcessing(Types.Iprovider provider, string gridId, int recordNumber)
        {
            // Same short-circuit rule as PostAddProcessing, for an inserted record.
            return TxDmrPostAddProcessing.CheckInsertedRecord(_primaryTier, _delegateTier, provider, gridId, recordNumber) || _delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
        }

        public bool PostDeleteProcessing(Types.Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            // Unlike add and insert, the delete result comes only from TxDmrPostDeleteProcessing,
            // with no chained call to the delegate.
            return TxDmrPostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, provider, gridId, uiid, deletedRecordNumber);
        }

        public void PostReadProcessing(Types.Iprovider provider, string tierName)
        {
            // Fixing selectors in the raw data and setting channel profile labels happen before
            // the delegate's read hook. All other TxDmr steps run after it, so they see the
            // delegate's results.
            TierSupport.gobjLocalTier.TrunkedSelectors.FixCorruptedSelectorsInRaw(provider, _primaryTier.Messenger);
            TierSupport.gobjLocalTier.TrunkedChannels.SetProfileLabels(provider);
            _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);
            TierSupport.gobjLocalTier.TrunkedNetworks.OnPostRead(provider);
            TierSupport.gobjLocalTier.NetworkIdentity.OnPostRead(provider);
            TierSupport.gobjLocalTier.Acquisition.UpdateAcquisitionDataOnUi(provider, _primaryTier.Messenger);
            TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnPostRead(provider);
            TierSupport.gobjLocalTier.DmrEncryption.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesFromRaw(provider);
            TierSupport.gobjLocalTier.FleetIdentity.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.Matrix.OnPostReadProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.PopulateAllEmergencyWorkgroups(provider);
            TierSupport.gobjLocalTier.TrunkedSelectors.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.ConventionalSelectors.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PostReadProcessing(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPostRead(provider);
            // Messenger output from the primary tier is passed to the steps that report to the
            // user.
            TierSupport.gobjLocalTier.Ann.InterPrefixLookupPostReadProcessing(provider, _primaryTier.Messenger);

            //DMO_DB029_BUG_0757226
            //Prevent showing old FSK configurations in DB029 exception radios.
            if (!CommonGlobals.IsTriModeProgTier(tierName))
                TierSupport.gobjLocalTier.MDC1200.OnPostRead(provider);

            // MDC1200 is skipped for tri-mode programming tiers, as the comment above states; the
            // remaining steps run for every tier.
            TierSupport.gobjLocalTier.DmrIPData.OnPostReadProcessing(provider);
            // The item at index 86 of the head partition is cast with as, so it is null if that
            // item is not an IdbField. On read, the pattern with {0} is the source and the single
            // code field is the target.
            TierSupport.gobjLocalTier.SecurityPinCode.OnPostReadProcessing(provider.HeadPartition.Items[86] as Types.IdbField, "DSDBM_TECHNICIAN_ACCESS_PIN{0}", "DSDBM_TECHNICIAN_ACCESS_PIN_CODE");
            TierSupport.gobjLocalTier.DmrZones.OnPostReadProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.OnPostReadProcessing(provider);
        }

        /// <summary>
        /// Reverses the read sequence so the raw data is updated from UI and virtual values before
        /// writing.
        /// </summary>
        public void PreWriteProcessing(Types.Iprovider provider, string tierName)
        {
            // Workgroup subscriptions are copied from virtual to raw before the delegate's write
            // hook, so the delegate works on the updated raw data.
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.CopyVirtualToRaw(provider);

            _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);
            TierSupport.gobjLocalTier.TrunkedNetworks.OnPreWrite(provider);
            TierSupport.gobjLocalTier.NetworkIdentity.OnPreWrite(provider);
            TierSupport.gobjLocalTier.Acquisition.OnPreWrite(provider);
            TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnPreWrite(provider);
            TierSupport.gobjLocalTier.DmrEncryption.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.Wifi.MapIPAddressesToRaw(provider);
            TierSupport.gobjLocalTier.FleetIdentity.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.Matrix.OnPreWriteProcessing(provider);
            TierSupport.gobjLocalTier.TrunkedSelectors.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PreWriteProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.TransformEmergencyWorkgroupFromUi(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.UpdateNotScannableField(provider);
            TierSupport.gobjLocalTier.DmrZones.UpdateNotScannableField(provider);
            TierSupport.gobjLocalTier.Bluetooth.OnPreWrite(provider);

            //DMO_DB029_BUG_0757226
            //Prevent showing old FSK configurations in DB029 exception radios.
            if (!CommonGlobals.IsTriModeProgTier(tierName))
                TierSupport.gobjLocalTier.MDC1200.OnPreWrite(provider);

            TierSupport.gobjLocalTier.Ann.InterPrefixLookupPreWriteProcessing(provider);
            TierSupport.gobjLocalTier.DmrIPData.OnPreWriteProcessing(provider);
            // Argument order is the opposite of the read hook: the single PIN code field is split
            // back into the pattern fields.
            TierSupport.gobjLocalTier.SecurityPinCode.OnPreWriteProcessing(provider.HeadPartition.Items[86] as Types.IdbField , "DSDBM_TECHNICIAN_ACCESS_PIN_CODE", "DSDBM_TECHNICIAN_ACCESS_PIN{0}");
            TierSupport.gobjLocalTier.DmrZones.OnPreWriteProcessing(provider);
            TierSupport.gobjLocalTier.DmrWorkgroups.OnPreWriteProcessing(provider);
        }

        public bool TransformFromUI(Types.Iprovider provider, Types.IdbField field, int recordNumber)
        {
            // Example: MappingID 1000 or 1499 goes to TxDmrTransformFromUI, while 999 or 1500 goes
            // to the delegate.
            if ((field.MappingID > 1499) || (field.MappingID < 1000))
                return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);
            return TxDmrTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
        }

        public bool TransformToUI(Types.Iprovider provider, Types.IdbField field, int recordNumber)
        {
            if ((field.MappingID > 1499) || (field.MappingID < 1000))
                return _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);
            return TxDmrTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
        }

        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            // The move methods only forward to the delegate and are the only members here that
            // check it for null.
            if (_delegateTier != null) _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
        }

        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            if (_delegateTier != null) _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
        }
    }
}
