/*
 * Keeps the DMR acquisition-authorisation and site-preference rows of the current network identity
 * code (NIC) in step between raw items 161 and 162 and their virtual working copies 2002 and 2003,
 * and checks the values entered in those grids against limits. The current NIC is taken from
 * record 1 of item 1107 and turned into a NIC UID through item 2001. Each grid row carries that
 * UID, which is the filter every copy and delete uses. Changing NIC writes the virtual rows back
 * to raw and then reloads the virtual items for the new NIC. Persisting writes them back without
 * reloading. The validators work out a maximum from the DMR model or a bit length and pass it to
 * ProjectGlobals.ValidateMaxValue.
 */
using Garteno.DataSchema;
using System;
using System.Linq;
using Garteno.Utilities;
using Types;
using TerminalSupportSoftwareResources.Properties;
using System.Windows;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Acquisition class for the DMR Acquisition interface
    /// </summary>
    class Acquisition
    {
        /// <summary>
        ///   Called when the DMR network identity code is changed on the DMR acqusition page.
        /// </summary>
        public bool OnChangeNetworkIdentityCode(Itier tier, int newNicRecord)
        {
            // The caller passes a record number in item 2001. The UIDs are looked up here before
            // item 1107 is touched, so the outgoing NIC is still the one recorded there.
            IcolDbItems items = tier.CurrentProvider.Items;
            IdbItem rawAcquistion = items[161];
            IdbItem virtualAcquisition = items[2002];
            IdbItem rawSitePreference = items[162];
            IdbItem virtualSitePreference = items[2003];
            IdbItem networkIds = items[2001];

            int currentNic = items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);

            int currentNicAdoId = networkIds.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(currentNic);
            int newNicAdoId = networkIds.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(newNicRecord);

            // The raw rows of the outgoing NIC are removed before the virtual item is copied back,
            // because the virtual item holds that NIC's edited rows.
            rawAcquistion.EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", currentNicAdoId, true);
            rawSitePreference.EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", currentNicAdoId, true);
             
            // commit virtual to database item
            virtualAcquisition.CopyToItem(rawAcquistion);
            virtualSitePreference.CopyToItem(rawSitePreference);

            // clear virtual database item
            virtualAcquisition.EmptyItem(true);
            virtualSitePreference.EmptyItem(true);

            // load new network identity data into virtual item
            rawAcquistion.CopyToItemByFilter(virtualAcquisition, new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" }, new object[] { newNicAdoId });
            rawSitePreference.CopyToItemByFilter(virtualSitePreference, new string[] {"DSDBM_DMR_SITE_PREFERENCE_NIC_UID" }, new object[] {newNicAdoId });

            // refresh grid
            tier.Messenger.RefreshGridByUIID("DSDBM_DMR_ACQ_AUTH_TYPE");
            tier.Messenger.RefreshGridByUIID("DSDBM_DMR_SITE_PREF_FIELD_LENGTH");

            return true;
        }

        public void OnAddDmrAcquisitionAuthRecord(Iprovider objProvider)
        {
            // Tags the newest row, the one at index RecordCount, with the current NIC's UID so
            // that the filtered copies treat it as part of this network. For example, with 3 rows,
            // row 3 gets the UID.
            int identityRecord = objProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int networkCid = objProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(identityRecord);
            IdbField field = objProvider.Items[2002].Fields["DSDBM_DMR_ACQ_AUTH_NIC_UID"];
            field.set_ValueLong(field.RecordCount, networkCid);
        }

        public void OnAddDmrSitePreferenceRecord(Iprovider objProvider)
        {
            // Same tagging as for acquisition rows, applied to the newest site-preference row in
            // item 2003.
            int identityRecord = objProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int networkCid = objProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(identityRecord);
            IdbField field = objProvider.Items[2003].Fields["DSDBM_DMR_SITE_PREFERENCE_NIC_UID"];
            field.set_ValueLong(field.RecordCount, networkCid);
        }

        public void OnPreWrite(Iprovider objProvider)
        {
            // Sorts both raw items by NIC UID before writing. Copy-backs add each NIC's rows as a
            // block, and the sort groups the rows of each network together.
            IdbItem rawItem = objProvider.Items[161];
            rawItem.SortValuesByField(new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" });
            rawItem = objProvider.Items[162];
            rawItem.SortValuesByField(new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" });
        }
 

        public bool ValidateAcquisitionAuthType(Itier objTier, int lngNewValue, int lngRecordNr, int lngDmrModel = -1, int lngDmrLa = -1)
        {
            // A type change re-checks the record's stored code against the limit that comes with
            // the new type. The code's UIID is passed, so the message concerns the code field.
            int acqAuthCode = objTier.CurrentProvider.Items[2002].Fields["DSDBM_DMR_ACQ_AUTH_CODE"].get_ValueLong(lngRecordNr);
            return ValidateAcquisitionAuth(objTier, "DSDBM_DMR_ACQ_AUTH_CODE", "DMR Acquisition Authorisation Code", lngNewValue, acqAuthCode, lngRecordNr, false, lngDmrModel, lngDmrLa, "DMR Acquisition Authorisation Type");
        }
        public bool ValidateAcquisitionAuthCode(Itier objTier, string strUIID, int lngValue, int lngRecordNr, int lngDmrModel = -1, int lngDmrLa = -1, string strSourceDependentField = "")
        {
            string strDependentField = Resources.DmrAcquisitionAuthorisationTypedmrModeldmrLa;
            // Checks the new code against the type already stored in the same record of item 2002.
            int acqAuthType = objTier.CurrentProvider.Items[2002].Fields["DSDBM_DMR_ACQ_AUTH_TYPE"].get_ValueLong(lngRecordNr);
            return ValidateAcquisitionAuth(objTier, strUIID, strDependentField, acqAuthType, lngValue, lngRecordNr, false, lngDmrModel, lngDmrLa, strSourceDependentField);
        }
        /// <summary>
        /// Returns false when the model matches none of the four cases. A model or DMR_LA value of
        /// -1 is read from the current NIC's record in item 2001.
        /// </summary>
        private bool ValidateAcquisitionAuth(Itier objTier, string strUIID, string strDependentFields, int lngAcqAuthType, int lngAcqAuthCode, int lngRecordNr, bool blnReset, int lngDmrModel = -1, int lngDmrLa = -1, string strSourceDependentField = "")
        {
            bool blnErrorFree = false;

            int identityRecord = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);

            if (lngDmrModel == -1)
            {
                lngDmrModel = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_MODEL"].get_ValueLong(identityRecord);
            }
            if (lngDmrLa == -1)
            {
                lngDmrLa = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_LA"].get_ValueLong(identityRecord);
            }

            // For a local ID standard type, or a network ID type with DMR_LA of zero, the limit
            // depends only on the network model: tier1 7, tier2 31, tier3 255, extended 1023.
            if (lngAcqAuthType == (int)dsdbm_dmrAcqAuthType_t.dsdbm_dmrAcqAuthtype_dmrLocalIdStandard || (lngAcqAuthType == (int)dsdbm_dmrAcqAuthType_t.dsdbm_dmrAcqAuthtype_dmrNetworkId && lngDmrLa == (int)dsdbm_dmrNetworkDmrLa_t.dsdbm_dmrNetworkDmrLa_zero))
            {
                switch (lngDmrModel)
                {
                    case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier1:
                        blnErrorFree = this.ValidateMaximum(objTier, strUIID, strDependentFields, 7, lngAcqAuthCode, strSourceDependentField, false);
                        break;
                    case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier2:
                        blnErrorFree = this.ValidateMaximum(objTier, strUIID, strDependentFields, 31, lngAcqAuthCode, strSourceDependentField, false);
                        break;
                    case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier3:
                        blnErrorFree = this.ValidateMaximum(objTier, strUIID, strDependentFields, 255, lngAcqAuthCode, strSourceDependentField, false);
                        break;
                    case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_extended:
                        blnErrorFree = this.ValidateMaximum(objTier, strUIID, strDependentFields, 1023, lngAcqAuthCode, strSourceDependentField, false);
                        break;
                }
            }
            else
            {
                // Any other type is limited by DMR_LA as a bit count, for example DMR_LA 4 gives
                // 2^4 - 1 = 15. Only this call passes item 2002 and the record number on to
                // ValidateMaxValue.
                blnErrorFree = this.ValidateMaximum(objTier, strUIID, strDependentFields, Convert.ToInt32(Math.Pow(2, lngDmrLa) - 1), lngAcqAuthCode, strSourceDependentField, blnReset, 2002, lngRecordNr);
            }
            return blnErrorFree;
        }
 
        /// <summary>
        /// The field length is a bit count with a cap per model (tier1 3, tier2 5, tier3 8,
        /// extended 10). An unmatched model returns false.
        /// </summary>
        public bool ValidateSitePreferenceFieldLength(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr, int lngDmrModel = -1, string strSourceDependentField = "")
        {
            bool blnErrorFree = false;

            if (lngDmrModel == -1)
            {
                int identityRecord = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
                lngDmrModel = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_MODEL"].get_ValueLong(identityRecord);
            }

            switch (lngDmrModel)
            {
                case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier1:
                    blnErrorFree = this.ValidateMaximum(objTier, strUIID, "DMR Model", 3, lngNewValue, strSourceDependentField, false);
                    break;
                case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier2:
                    blnErrorFree = this.ValidateMaximum(objTier, strUIID, "DMR Model", 5, lngNewValue, strSourceDependentField, false);
                    break;
                case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier3:
                    blnErrorFree = this.ValidateMaximum(objTier, strUIID, "DMR Model", 8, lngNewValue, strSourceDependentField, false);
                    break;
                case (int)dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_extended:
                    blnErrorFree = this.ValidateMaximum(objTier, strUIID, "DMR Model", 10, lngNewValue, strSourceDependentField, false);
                    break;
            }

            if (blnErrorFree)
            {
                // After a valid length, the record's stored value is checked again against the new
                // length. For example, length 5 limits the value to 31. The new length is passed
                // in so that the check does not read the stored old length.
                int lngSitePrefValue = objTier.CurrentProvider.Items[2003].Fields["DSDBM_DMR_SITE_PREF_VALUE"].get_ValueLong(lngRecordNr);
                // force revalidation of the site preference value
                return this.ValidateSitePreferenceValue(objTier, "DSDBM_DMR_SITE_PREF_VALUE", lngSitePrefValue, lngRecordNr, lngNewValue, "DMR Site Preference Field Length");
            }
            else
            {
                return blnErrorFree;
            }
        }
        public bool ValidateSitePreferenceValue(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr, int lngFieldLength = -1, string strSourceDependentField = "")
        {
            if (lngFieldLength == -1)
            {
                lngFieldLength = objTier.CurrentProvider.Items[2003].Fields["DSDBM_DMR_SITE_PREF_FIELD_LENGTH"].get_ValueLong(lngRecordNr);
            }
            // The value must fit in the field length in bits, for example length 8 gives 2^8 - 1 =
            // 255.
            return this.ValidateMaximum(objTier, strUIID, "DMR Site Preference Field Length", Convert.ToInt32(Math.Pow(2, lngFieldLength) - 1), lngNewValue, strSourceDependentField, false);
        } 
        private bool ValidateMaximum(Itier objTier, string strFieldId, string strDependentFieldName, int lngMaximumValue, int lngSelectedValue, string strSourceDependentField = "", bool blnReset = false, int lngItemNum = -1, int lngRecordNr = -1)
        {
            string dependentFieldTitle = string.Empty;
            // Maps the field UIID to its display title for the message. Any other UIID leaves the
            // title empty.
            switch (strFieldId)
            {
                case "DSDBM_DMR_ACQ_AUTH_TYPE":
                    dependentFieldTitle = Resources.DmrAcquisitionAuthorisationType;
                    break;
                case "DSDBM_DMR_ACQ_AUTH_CODE":
                    dependentFieldTitle = Resources.DmrAcquisitionAuthorisationCode;
                    break;
                case "DSDBM_DMR_SITE_PREF_FIELD_LENGTH":
                    dependentFieldTitle = Resources.DmrSitePreferenceFieldLength;
                    break;
                case "DSDBM_DMR_SITE_PREF_VALUE":
                    dependentFieldTitle = Resources.DmrSitePreferenceValue;
                    break;
            }

            return ProjectGlobals.ValidateMaxValue(objTier, strDependentFieldName, strFieldId, dependentFieldTitle, lngMaximumValue, lngSelectedValue, strSourceDependentField, blnReset, lngItemNum, lngRecordNr);
        }

        public void UpdateVirtualAcquisitionDataFromRaw(Iprovider objProvider, int lngNicId)
        {
            // UI updates on field change are turned off while the rows are emptied and copied. The
            // previous setting, rather than true, is restored afterwards.
            bool blnOldUpdate = objProvider.UpdateUIOnFieldChange;
            objProvider.UpdateUIOnFieldChange = false;

            IdbItem rawItem = objProvider.Items[161];
            IdbItem virtualItem = objProvider.Items[2002];
            IdbItem rawSitePreferenceItem = objProvider.Items[162];
            IdbItem virtualSitePreferenceItem = objProvider.Items[2003];

            virtualSitePreferenceItem.EmptyItem(true);
            // Only raw rows whose NIC UID equals lngNicId reach the virtual items.
            rawSitePreferenceItem.CopyToItemByFilter(virtualSitePreferenceItem, new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" }, new object[] { lngNicId });

            virtualItem.EmptyItem(true);
            rawItem.CopyToItemByFilter(virtualItem, new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" }, new object[] { lngNicId });

            objProvider.UpdateUIOnFieldChange = blnOldUpdate;
        }

        public void UpdateRawAcquisitionDataFromVirtual(Itier tier, int nicId)
        {
            Iprovider cp = tier.CurrentProvider;

            IdbItem rawItem = cp.Items[161];
            IdbItem virtualItem = cp.Items[2002];
            IdbItem rawSitePreferenceItem = cp.Items[162];
            IdbItem virtualSitePreferenceItem = cp.Items[2003];

            // delete old copy of NIC data from raw item
            rawItem.EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", nicId, true);
            // copy virtual item NIC data to raw item
            virtualItem.CopyToItemByFilter(rawItem, new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" }, new object[] { nicId });

            // delete old copy of NIC data from raw item
            rawSitePreferenceItem.EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", nicId, true);
            // copy virtual item NIC data to raw item
            virtualSitePreferenceItem.CopyToItemByFilter(rawSitePreferenceItem, new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" }, new object[] { nicId });
        }

        public bool PersistAcquisitionData(Itier objTier)
        {
            // With no network identity records there is no current NIC to resolve, so nothing is
            // written. Both paths return true.
            if (objTier.CurrentProvider.Items[2001].RecordCount == 0)
            {
                return true;
            }

            int lngCurNIC = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int nicId = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(lngCurNIC);

            // copy current virtual acquisition item to raw acquisition item
            UpdateRawAcquisitionDataFromVirtual(objTier, nicId);
            return true;
        }
         
        public void UpdateAcquisitionDataOnUi(Iprovider objProvider, ITransMessage objMessenger)
        {
            // Returns without loading or refreshing when the provider has no trunked network.
            if (!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(objProvider))
                return;

            int lngCurNIC = objProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int nicId = objProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(lngCurNIC);

            // copy raw acquision item to virtual acquisition item
            UpdateVirtualAcquisitionDataFromRaw(objProvider, nicId);

            // refresh acquisition grids
            objMessenger.RefreshGridByUIID("DSDBM_DMR_ACQ_AUTH_TYPE");
            objMessenger.RefreshGridByUIID("DSDBM_DMR_SITE_PREF_FIELD_LENGTH");
        }
    }
} // namespace Tiers.TxDmr
