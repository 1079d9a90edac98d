/*
 * Keeps a per-network-identity-code working copy of DMR acquisition authorisation rows and site
 * preference rows, and validates their values. Items 161 and 162 hold the rows for every NIC, each
 * row tagged with a NIC UID field. Items 2002 and 2003 hold only the rows of the NIC currently
 * selected through item 1107 and item 2001. Rows are copied out by UID when a NIC is shown or
 * selected. They are copied back, replacing that UID's rows, when the selection changes or data is
 * persisted. The validators derive a maximum from the DMR model, the LA value or the field length
 * and pass it to a shared max-value check.
 */
using System;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources.Properties;

namespace TxDmr
{
    class clsAcquisition
    {
        /// <summary>
        /// Switches the working copy to another NIC: it writes back the current NIC's rows and then
        /// loads the rows of the NIC at record newNicRecord of item 2001. It always returns true.
        /// </summary>
        public bool OnChangeNetworkIdentityCode(Itier tier, int newNicRecord)
        {
            var items = tier.CurrentProvider.Items;

            var acqAuthItem = items[161];
            var acqAuthItemvirt = items[2002];

            var sitePrefItem = items[162];            
            var sitePrefItemVirt = items[2003];

            var networkIdentItemvirt = items[2001];

            // Record 1 of item 1107 holds a record number into item 2001, not a UID; the next two
            // lines turn record numbers into the stored UIDs.
            int currentDMRNicUid = items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int currentDMRNicuid = networkIdentItemvirt.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(currentDMRNicUid);
            int newDMRNicuid = networkIdentItemvirt.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(newNicRecord);

            // Removes the current NIC's rows first, so writing the working rows back replaces them
            // instead of duplicating them.
            acqAuthItem.EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", currentDMRNicuid, true);
            sitePrefItem.EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", currentDMRNicuid, true);

            acqAuthItemvirt.CopyToItem(acqAuthItem);
            sitePrefItemVirt.CopyToItem(sitePrefItem);

            // Clears the working items only after their rows have been written back; doing it
            // earlier would discard the edits.
            acqAuthItemvirt.EmptyItem(true);
            sitePrefItemVirt.EmptyItem(true);


            // Refills the working items with the new NIC's rows from the full items, which now
            // already hold the written-back data.
            acqAuthItem.CopyToItemByFilter(acqAuthItemvirt, new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" }, new object[] { newDMRNicuid });
            sitePrefItem.CopyToItemByFilter(sitePrefItemVirt, new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" }, new object[] { newDMRNicuid });

            tier.Messenger.RefreshGridByUIID("DSDBM_DMR_ACQ_AUTH_TYPE");
            tier.Messenger.RefreshGridByUIID("DSDBM_DMR_SITE_PREF_FIELD_LENGTH");

            return true;
        }

        /// <summary>
        /// Tags the newly added acquisition row with the current NIC's UID, so the filtered
        /// write-back in UpdateRawAcquisitionDataFromVirtual picks it up.
        /// </summary>
        public void OnAddDmrAcquisitionAuthRecord(Iprovider objProvider)
        {
            var items = objProvider.Items;
            var networkIdentityItemVirt = items[2001];
            var networkIdentityItemUIFields = items[1107].Fields;
            var acqAuthItemVirtUIFields = items[2002].Fields;

            // Get the current record.
            int currentNic = networkIdentityItemUIFields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int virtualNicId = networkIdentityItemVirt.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(currentNic);

            IdbField acqAuthNicIdField = acqAuthItemVirtUIFields["DSDBM_DMR_ACQ_AUTH_NIC_UID"];
            // Records are numbered from 1, so RecordCount is the last row, which is taken to be
            // the one just added; for example, with three rows the third gets the UID.
            acqAuthNicIdField.set_ValueLong(acqAuthNicIdField.RecordCount, virtualNicId);
        }

        /// <summary>
        /// Tags the newly added site preference row with the current NIC's UID, in the same way as
        /// OnAddDmrAcquisitionAuthRecord.
        /// </summary>
        public void OnAddDmrSitePreferenceRecord(Iprovider objProvider)
        {
            var items = objProvider.Items;
            var networkIdentityItemVirt = items[2001];
            
            var networkIdentityItemUIFields = items[1107].Fields;
            var sitePrefItemVirtUiFields = items[2003].Fields;

            // Get the current record.
            int currentNic = networkIdentityItemUIFields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int virtualNicId = networkIdentityItemVirt.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(currentNic);

            IdbField sitePrefNicIdField = sitePrefItemVirtUiFields["DSDBM_DMR_SITE_PREFERENCE_NIC_UID"];
            sitePrefNicIdField.set_ValueLong(sitePrefNicIdField.RecordCount, virtualNicId);
        }

        /// <summary>
        /// Sorts the full items by NIC UID before writing, so the rows of each NIC sit together.
        /// </summary>
        public void OnPreWrite(Iprovider objProvider)
        {
             objProvider.Items[161].SortValuesByField(new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" });
             objProvider.Items[162].SortValuesByField(new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" });
        }

        /// <summary>
        /// The new type is validated against the code already stored in that working record,
        /// because the allowed code range depends on the type.
        /// </summary>
        public bool ValidateAcquisitionAuthType(Itier objTier, int lngNewValue, int lngRecordNr, int lngDmrModel = -1, int lngDmrLa = -1)
        {
            int lngAcqAuthCode = objTier.CurrentProvider.Items[2002].Fields["DSDBM_DMR_ACQ_AUTH_CODE"].get_ValueLong(lngRecordNr);
            return (ValidateAcquisitionAuth(objTier, "DSDBM_DMR_ACQ_AUTH_CODE", "DMR Acquisition Authorisation Code", lngNewValue, lngAcqAuthCode, lngRecordNr, false, lngDmrModel, lngDmrLa, "DMR Acquisition Authorisation Type"));
        }

        /// <summary>
        /// Validates a code against the type already stored in working record lngRecordNr.
        /// </summary>
        public bool ValidateAcquisitionAuthCode(Itier objTier, string strUIID, int lngValue, int lngRecordNr, int lngDmrModel = -1, int lngDmrLa = -1, string strSourceDependentField = "")
        {
            string lbl = Resources.DmrAcquisitionAuthorisationTypedmrModeldmrLa;
            int lngAcqAuthType = objTier.CurrentProvider.Items[2002].Fields["DSDBM_DMR_ACQ_AUTH_TYPE"].get_ValueLong(lngRecordNr);
            return (ValidateAcquisitionAuth(objTier, strUIID, lbl, lngAcqAuthType, lngValue, lngRecordNr, false, lngDmrModel, lngDmrLa, strSourceDependentField));
        }

        /// <summary>
        /// Computes the largest allowed acquisition code and checks lngAcqAuthCode against it. A
        /// model or LA of -1 is read from the current NIC's record in item 2001.
        /// </summary>
        private bool ValidateAcquisitionAuth(Itier objTier, string strUIID, string strDependentFields, int lngAcqAuthType, int lngAcqAuthCode, int lngRecordNr, bool blnReset, int lngDmrModel = -1, int lngDmrLa = -1, string strSourceDependentField = "")
        {
            bool blnFunctionRet = default(bool);
            int currentNic = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);

            if (lngDmrModel == -1)
            {
                lngDmrModel = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_MODEL"].get_ValueLong(currentNic);
            }
            if (lngDmrLa == -1)
            {
                lngDmrLa = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_LA"].get_ValueLong(currentNic);
            }

            // Type 0, or type 1 with an LA of 0, takes its limit from the model: 7, 31, 255 or
            // 1023. A model value outside these four cases leaves the result false.
            if (lngAcqAuthType == 0 || (lngAcqAuthType == 1 && lngDmrLa == 0))
            {
                switch ((dsdbm_dmrNetworkModel_t)lngDmrModel)
                {
                    case dsdbm_dmrNetworkModel_t.DSDBM_TINY:
                        blnFunctionRet = ValidateMaximum(objTier, strUIID, strDependentFields, 7, lngAcqAuthCode, strSourceDependentField);
                        break;
                    case dsdbm_dmrNetworkModel_t.DSDBM_SMALL:
                        blnFunctionRet = ValidateMaximum(objTier, strUIID, strDependentFields, 31, lngAcqAuthCode, strSourceDependentField);
                        break;
                    case dsdbm_dmrNetworkModel_t.DSDBM_LARGE:
                        blnFunctionRet = ValidateMaximum(objTier, strUIID, strDependentFields, 255, lngAcqAuthCode, strSourceDependentField);
                        break;
                    case dsdbm_dmrNetworkModel_t.DSDBM_HUGE:
                        blnFunctionRet = ValidateMaximum(objTier, strUIID, strDependentFields, 1023, lngAcqAuthCode, strSourceDependentField);
                        break;
                }
            }
            else
            {
                // Otherwise the limit is 2^LA - 1; for example, LA 4 gives 15. Only this branch
                // passes the reset flag, item 2002 and the record number on to the check.
                blnFunctionRet = ValidateMaximum(objTier, strUIID, strDependentFields, Convert.ToInt32(Math.Pow(2.0, lngDmrLa) - 1), lngAcqAuthCode, strSourceDependentField, blnReset, 2002, lngRecordNr);
            }
            return blnFunctionRet;
        }

        /// <summary>
        /// Checks a site preference field length against a model limit of 3, 5, 8 or 10, falling
        /// back to the current NIC's model when lngDmrModel is -1. An unlisted model returns false.
        /// </summary>
        public bool ValidateSitePreferenceFieldLength(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr, int lngDmrModel = -1, string strSourceDependentField = "")
        {
            bool blnFunctionRet = default(bool);

            if (lngDmrModel == -1)
            {
                int currentNic = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
                lngDmrModel = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_MODEL"].get_ValueLong(currentNic);
            }


            switch ((dsdbm_dmrNetworkModel_t)lngDmrModel)
            {
                case dsdbm_dmrNetworkModel_t.DSDBM_TINY:
                    blnFunctionRet = ValidateMaximum(objTier, strUIID, "DMR Model", 3, lngNewValue, strSourceDependentField);
                    break;
                case dsdbm_dmrNetworkModel_t.DSDBM_SMALL:
                    blnFunctionRet = ValidateMaximum(objTier, strUIID, "DMR Model", 5, lngNewValue, strSourceDependentField);
                    break;
                case dsdbm_dmrNetworkModel_t.DSDBM_LARGE:
                    blnFunctionRet = ValidateMaximum(objTier, strUIID, "DMR Model", 8, lngNewValue, strSourceDependentField);
                    break;
                case dsdbm_dmrNetworkModel_t.DSDBM_HUGE:
                    blnFunctionRet = ValidateMaximum(objTier, strUIID, "DMR Model", 10, lngNewValue, strSourceDependentField);
                    break;
            }

            // A valid new length can make the stored value too large, so the value is checked
            // again against the new length; for example, length 3 allows at most 7.
            if (blnFunctionRet == true)
            {
                int fieldValue = objTier.CurrentProvider.Items[2003].Fields["DSDBM_DMR_SITE_PREF_VALUE"].get_ValueLong(lngRecordNr);
                return (ValidateSitePreferenceValue(objTier, "DSDBM_DMR_SITE_PREF_VALUE", fieldValue, lngRecordNr, lngNewValue, "DMR Site Preference Field Length"));
            }

            return blnFunctionRet;
        }

        /// <summary>
        /// Checks a site preference value against 2^length - 1; for example, length 5 gives 31. A
        /// length of -1 is read from the same working record.
        /// </summary>
        public bool ValidateSitePreferenceValue(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr, int lngFieldLength = -1, string strSourceDependentField = "")
        {
            if (lngFieldLength == -1)
            {
                lngFieldLength = objTier.CurrentProvider.Items[2003].Fields["DSDBM_DMR_SITE_PREF_FIELD_LENGTH"].get_ValueLong(lngRecordNr);
            }
            return (ValidateMaximum(objTier, strUIID, "DMR Site Preference Field Length", Convert.ToInt32(Math.Pow(2.0, lngFieldLength) - 1), lngNewValue, strSourceDependentField));
        }

        /// <summary>
        /// Picks the error text by field id; an id not listed here leaves the message empty. The
        /// comparison itself is done by modProjectGlobals.ValidateMaxValue.
        /// </summary>
        private bool ValidateMaximum(Itier objTier, string strFieldId, string strDependentFieldName, int lngMaximumValue, int lngSelectedValue, string strSourceDependentField = "", bool blnReset = false, int lngItemNum = -1, int lngRecordNr = -1)
        {
            string errorMessage = string.Empty;
            switch (strFieldId)
            {
                case "DSDBM_DMR_ACQ_AUTH_TYPE":
                    errorMessage = Resources.DmrAcquisitionAuthorisationType;
                    break;
                case "DSDBM_DMR_ACQ_AUTH_CODE":
                    errorMessage = Resources.DmrAcquisitionAuthorisationCode;
                    break;
                case "DSDBM_DMR_SITE_PREF_FIELD_LENGTH":
                    errorMessage = Resources.DmrSitePreferenceFieldLength;
                    break;
                case "DSDBM_DMR_SITE_PREF_VALUE":
                    errorMessage = Resources.DmrSitePreferenceValue;
                    break;
            }

            return (modProjectGlobals.ValidateMaxValue(objTier, strDependentFieldName, strFieldId, errorMessage, lngMaximumValue, lngSelectedValue, strSourceDependentField, blnReset, lngItemNum, lngRecordNr));
        }


        /// <summary>
        /// Reloads the working items with the rows of the given NIC UID. UI updates on field change
        /// are switched off while the items are emptied and refilled, and the caller's setting is
        /// restored afterwards.
        /// </summary>
        public void UpdateVirtualAcquisitionDataFromRaw(Iprovider objProvider, int lngNicId)
        {
            bool blnUpdateOnFieldChange = objProvider.UpdateUIOnFieldChange;
            objProvider.UpdateUIOnFieldChange = false;

            var items = objProvider.Items;
            IdbItem acqAuthItem = items[161];
            IdbItem acqAuthItemVirt = items[2002];
            IdbItem sitePrefItem = items[162];
            IdbItem sitePrefItemVirt = items[2003];

            sitePrefItemVirt.EmptyItem(true);
            sitePrefItem.CopyToItemByFilter(sitePrefItemVirt,
                 new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" },
                 new object[] { lngNicId });

            acqAuthItemVirt.EmptyItem(true);
            acqAuthItem.CopyToItemByFilter(acqAuthItemVirt,
                new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" },
                new object[] { lngNicId });

            objProvider.UpdateUIOnFieldChange = blnUpdateOnFieldChange;
        }

        /// <summary>
        /// Replaces the full items' rows for nicId with the working rows tagged with nicId; working
        /// rows carrying another UID are not copied.
        /// </summary>
        public void UpdateRawAcquisitionDataFromVirtual(Itier tier, int nicId)
        {
            var provider = tier.CurrentProvider;
            var items = provider.Items;
            IdbItem acqAuthItem = items[161];
            IdbItem acqAuthItemVirt = items[2002];
            IdbItem sitePrefItem = items[162];
            IdbItem sitePrefItemVirt = items[2003];

            acqAuthItem.EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", nicId, true);
            acqAuthItemVirt.CopyToItemByFilter(acqAuthItem,
                new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" },
                new object[] { nicId });

            sitePrefItem.EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", nicId, true);
            sitePrefItemVirt.CopyToItemByFilter(sitePrefItem,
                 new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" },
                 new object[] { nicId });   
        }

        /// <summary>
        /// Writes the current NIC's working rows back into the full items. With no NIC records
        /// there is nothing to map, so it returns true at once; every path returns true.
        /// </summary>
        public bool PersistAcquisitionData(Itier objTier)
        {
            if (objTier.CurrentProvider.Items[2001].RecordCount == 0)
            {
                return true;
            }
            int currentNic = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int nicuid = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(currentNic);

            UpdateRawAcquisitionDataFromVirtual(objTier, nicuid);

            return true;
        }

        /// <summary>
        /// Loads the current NIC's rows into the working items and redraws both grids. It does
        /// nothing while no trunked network exists for the provider.
        /// </summary>
        public void UpdateAcquisitionDataOnUi(Iprovider objProvider, ITransMessage objMessenger)
        {
            if (!((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).TrunkedNetworkExists(objProvider)) return; //new nic being added

            int currentNic = objProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int nicuid = objProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(currentNic);

            UpdateVirtualAcquisitionDataFromRaw(objProvider, nicuid);

            objMessenger.RefreshGridByUIID("DSDBM_DMR_ACQ_AUTH_TYPE");
            objMessenger.RefreshGridByUIID("DSDBM_DMR_SITE_PREF_FIELD_LENGTH");
        }
    }
}
