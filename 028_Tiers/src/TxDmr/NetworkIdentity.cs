/*
 * Keeps DMR network identity records in two items. Item 163 holds the records of every network;
 * item 2001 holds only the current network's records and is the one the validators edit. After a
 * read, item 2001 is rebuilt from item 163 for the current network. Adding a record fills in the
 * new record's defaults, replaces that network's records in item 163 with the contents of item
 * 2001, then assigns a UID. The validators check model, LA and NIC against per-model maxima and
 * keep each model/NIC pair unique. Before a write, item 163 is sorted by network and UID.
 */
namespace Tiers.TxDmr
{
    using System;
    using System.Collections.Generic;
    using System.Linq;

    using ComVectorLib1;

    using Microsoft.VisualBasic;
    using Garteno.DataSchema;
    using Types;

    internal class NetworkIdentity
    {
        /// <summary>
        /// Acts on the last record of item 2001 (index RecordCount), which is taken to be the
        /// record just added. Steps run in a fixed order. The network id and NIC must be set before
        /// the label is built. The label must be built before the copy so item 163 receives it. The
        /// UID is chosen by scanning item 163 after the copy, and it is written only to the record
        /// in item 2001.
        /// </summary>
        public void OnAddDmrNetworkIdRecord(Iprovider objProvider)
        {
            // Records are 1-based, so record 1 of item 1107 holds the current MPT network index.
            // That index is then used as the record number into item 103.
            int currentMptNetworkId = objProvider.Items.get_Item(1107).Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int mptNetworkId = objProvider.Items.get_Item(103).Fields["DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID"].get_ValueLong(currentMptNetworkId);
            IdbField lngDSDBM_DMR_NIC_NETWORK_ID = objProvider.Items.get_Item(2001).Fields["DSDBM_DMR_NIC_NETWORK_ID"];
            lngDSDBM_DMR_NIC_NETWORK_ID.set_ValueLong(lngDSDBM_DMR_NIC_NETWORK_ID.RecordCount, mptNetworkId);
            AddNextAvailableNetwork(objProvider);
            // Here uiid is null, so the label is built from the model and NIC already stored in
            // the new record.
            CalculateNavLabel(objProvider.Items.get_Item(2001), null, 0, objProvider.Items.get_Item(2001).RecordCount);
            this.CopyDmrNetworkIdToRaw(objProvider, mptNetworkId);
            IdbField lngDSDBM_DMR_NETWORK_IDENTITY_CODES_UID = objProvider.Items.get_Item(2001).Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"];
            lngDSDBM_DMR_NETWORK_IDENTITY_CODES_UID.set_ValueLong(lngDSDBM_DMR_NETWORK_IDENTITY_CODES_UID.RecordCount, this.FindNextAvailableDmrNicUid(objProvider));
        }

        /// <summary>
        /// Finds next available unique id based on scanning all existing unique IDs. This is always based on the
        /// DSDBM_DMR_NETWORK_IDENTITY_CODES_UID field of item 163 (the Raw structure).
        /// </summary>
        /// <param name="Provider">current provider</param>
        /// <returns>next available unique ID</returns>
        private int FindNextAvailableDmrNicUid(Iprovider Provider)
        {
            // Counts up from 0 and returns the first value that FindLong does not report. For
            // example, with UIDs {0, 1, 3} in item 163 it tests 0 and 1, finds both, and returns
            // 2. The loop ends because item 163 holds finitely many records.
            int nextID = 0;
            int searchResult = 0;

            // Have to search the full set of DMR Network Identities due to using the uniqueness of each.
            IdbField uniqueIdField = Provider.Items.get_Item(163).Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"];

            while (true)
            {
                searchResult = uniqueIdField.FindLong(nextID);
                // A result equal to RecordCount is treated the same as -1 (no match), so a value
                // reported only at the last record counts as free.
                if (searchResult == -1 || searchResult == uniqueIdField.RecordCount)
                {
                    //DSDBM_DMR_NETWORK_IDENTITY_CODES_UID was not found, or was not found in a proper record.
                    return nextID;
                }
                else
                {
                    ++nextID;
                }
            }
        }

        /// <summary>
        /// Copy DMR Network identity information from Virtual structure to Raw
        /// structure for a single network.
        /// </summary>
        /// <param name="objProvider">existing Provider</param>
        /// <param name="lngCurrentMPTNetwork">current MPT Network</param>
        private void CopyDmrNetworkIdToRaw(Iprovider objProvider, int lngCurrentMPTNetwork)
        {
            // Get Virtual and Raw items
            IdbItem rawItem = objProvider.Items.get_Item(163); // DSDBM_DMR_NETWORK_IDENTITY_CODES_RAW
            // Item 2001 holds only the current network's records, because OnPostRead fills it
            // through a network filter. Emptying that network's records in item 163 first means
            // item 163 ends up holding this network's records exactly as they are in item 2001.
            IdbItem virtualItem = objProvider.Items.get_Item(2001); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

            // Remove the records of the current network in Raw
            rawItem.EmptyItemByFilterLong("DSDBM_DMR_NIC_NETWORK_ID", lngCurrentMPTNetwork, true);

            // copy whole Virtual item to Raw
            virtualItem.CopyToItem(rawItem);
        }

        public void OnPreWrite(Iprovider objProvider)
        {
            // sort Raw item by network and unique id
            IdbItem Provider_Items_163 = objProvider.Items.get_Item(163);
            // Network id is the primary key and UID the secondary key, so each network's records
            // are contiguous and in UID order.
            Provider_Items_163.SortValuesByField(new string[] { "DSDBM_DMR_NIC_NETWORK_ID", "DSDBM_DMR_NETWORK_IDENTITY_CODES_UID" }); // DSDBM_DMR_NETWORK_IDENTITY_CODES_RAW
        }

        public void OnPostRead(Iprovider objProvider)
        {
            // When no trunked network exists, nothing is emptied or copied, and item 2001 keeps
            // whatever it held.
            if (!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(objProvider))
            {
                return;
            }

            // The current network here comes from item 106's IDTRACKER field, record 1.
            int current_network_id = objProvider.Items.get_Item(106).Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);

            IdbItem Provider_Items_163 = objProvider.Items.get_Item(163); // DSDBM_DMR_NETWORK_IDENTITY_CODES_RAW
            IdbItem Provider_Items_2001 = objProvider.Items.get_Item(2001); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

            // Empty whole Virtual item
            Provider_Items_2001.EmptyItem(true); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

            // Labels are recomputed for every record in item 163, across all networks, before the
            // filtered copy. The records copied into item 2001 therefore carry fresh labels.
            for (int count = 1; count <= Provider_Items_163.RecordCount; count++)
            {
                CalculateNavLabel(Provider_Items_163, null, 0, count);
            }

            // copy Raw records of the current network to Virtual
            Provider_Items_163.CopyToItemByFilterLong(Provider_Items_2001, "DSDBM_DMR_NIC_NETWORK_ID", current_network_id);
        }

        /// <summary>
        /// lngNewValue is the proposed model. ValidateBoth checks the record's existing LA and NIC
        /// against that model's limits. The limits (max LA/max NIC) are: auto 3/511, tier_i 5/127,
        /// tier_i_a 8/15, tier_ii 10/3. A model value matching none of these cases skips the limit
        /// check and stays valid. For example, switching to tier_ii while the NIC is 5 fails,
        /// because 5 is greater than 3.
        /// </summary>
        public bool ValidateNetworkModel(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr)
        {
            bool bolValid = true;

            switch ((dsdbm_dmrNetworkModel_t)lngNewValue)
            {
                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_auto:
                    bolValid = this.ValidateBoth(objTier, 3, 511, lngNewValue, lngRecordNr);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_i:
                    bolValid = this.ValidateBoth(objTier, 5, 127, lngNewValue, lngRecordNr);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_i_a:
                    bolValid = this.ValidateBoth(objTier, 8, 15, lngNewValue, lngRecordNr);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_ii:
                    bolValid = this.ValidateBoth(objTier, 10, 3, lngNewValue, lngRecordNr);
                    break;
            }

            // The new model is substituted for the stored one on this record, so the pair is
            // checked as it will be.
            if (bolValid)
            {
                // Validate uniqueness of model/nic combo
                bolValid = this.ModelAndNicAreUnique(objTier, strUIID, lngRecordNr, lngNewValue);
            }

            if (bolValid)
            {
                Iprovider current_provider = objTier.CurrentProvider;
                // Write the selected DMR Network Id to the Current Acquisition record
                int uiqId = current_provider.Items.get_Item(2001).Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(lngRecordNr);
                // Looks up the record that holds this record's UID. When UIDs in item 2001 are
                // unique, this is lngRecordNr itself.
                int recordNo = current_provider.Items.get_Item(2001).FindMatch("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID", uiqId);

                TierSupport.gobjLocalTier.Acquisition.UpdateVirtualAcquisitionDataFromRaw(objTier.CurrentProvider, uiqId);
                // Stores a record number of item 2001, not the UID, as the current NIC. This and
                // the acquisition update happen before the dependent checks below.
                current_provider.Items.get_Item(1107).Fields["DSDBM_CURRENT_DMR_NIC_ID"].set_ValueLong(1, recordNo);

                // Now we need to verify all the Site Preference lengths against
                // this new digital model
                for (int count = 1; count <= current_provider.Items.get_Item(2003).RecordCount; count++)
                {
                    // Every site preference record in item 2003 is rechecked against the new
                    // model. The method returns at the first failure, leaving the label unchanged.
                    int sitePrefLength = current_provider.Items.get_Item(2003).Fields["DSDBM_DMR_SITE_PREF_FIELD_LENGTH"].get_ValueLong(count);

                    bolValid = TierSupport.gobjLocalTier.Acquisition.ValidateSitePreferenceFieldLength(objTier, "DSDBM_DMR_SITE_PREF_FIELD_LENGTH", sitePrefLength, count, lngNewValue, "DMR Model");
                    if (!bolValid)
                    {
                        return bolValid;
                    }
                }

                for (int count = 1; count <= current_provider.Items.get_Item(2002).RecordCount; count++)
                {
                    int existingValue = current_provider.Items.get_Item(2002).Fields["DSDBM_DMR_ACQ_AUTH_CODE"].get_ValueLong(count);
                    // The new model goes in the model argument and -1 in the LA argument.
                    // ValidateNetworkLA swaps these roles.
                    bolValid = TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthCode(objTier, "DSDBM_DMR_ACQ_AUTH_CODE", existingValue, count, lngNewValue, -1, "DMR Model");
                    if (!bolValid)
                    {
                        return bolValid;
                    }
                }
            }

            if (bolValid)
            {
                // Rebuilt with the new model, because the field still holds the old value while
                // validation runs.
                CalculateNavLabel(objTier.CurrentProvider.Items.get_Item(2001), strUIID, lngNewValue, lngRecordNr);
            }

            return bolValid;
        }

        /// <summary>
        /// The LA limit depends on the model already stored on the record: auto 3, tier_i 5,
        /// tier_i_a 8, tier_ii 10. No uniqueness check or label update follows, since the label is
        /// built from model and NIC only.
        /// </summary>
        public bool ValidateNetworkLA(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr)
        {
            bool bolValid = true;

            IdbItem Provider_Items_2001;
            Provider_Items_2001 = objTier.CurrentProvider.Items.get_Item(2001); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

            switch ((dsdbm_dmrNetworkModel_t)Provider_Items_2001.Fields["DSDBM_DMR_MODEL"].get_ValueLong(lngRecordNr))
            {
                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_auto:
                    // The defaults apply here: no reset, and record 0.
                    bolValid = this.ValidateMaximum(objTier, strUIID, 3, lngNewValue);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_i:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 5, lngNewValue);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_i_a:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 8, lngNewValue);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_ii:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 10, lngNewValue);
                    break;
            }

            if (bolValid)
            {
                Iprovider current_provider = objTier.CurrentProvider;
                // Write the selected DMR Network Id to the Current Acquisition record
                int uiqId = current_provider.Items.get_Item(2001).Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(lngRecordNr);
                int recordNo = current_provider.Items.get_Item(2001).FindMatch("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID", uiqId);

                TierSupport.gobjLocalTier.Acquisition.UpdateVirtualAcquisitionDataFromRaw(objTier.CurrentProvider, uiqId);
                current_provider.Items.get_Item(1107).Fields["DSDBM_CURRENT_DMR_NIC_ID"].set_ValueLong(1, recordNo);

                // Now we need to verify all the Acquisition Authorisation Codes against this new LA
                for (int count = 1; count <= current_provider.Items.get_Item(2002).RecordCount; count++)
                {
                    int existingValue = current_provider.Items.get_Item(2002).Fields["DSDBM_DMR_ACQ_AUTH_CODE"].get_ValueLong(count);
                    // -1 goes in the model argument and the new LA in the LA argument.
                    bolValid = TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthCode(objTier, "DSDBM_DMR_ACQ_AUTH_CODE", existingValue, count, -1, lngNewValue, "DMR LA");
                    if (!bolValid)
                    {
                        return bolValid;
                    }
                }
            }

            return bolValid;
        }

        /// <summary>
        /// The NIC limit depends on the stored model: auto 511, tier_i 127, tier_i_a 15, tier_ii 3.
        /// The new NIC is substituted for the stored one when checking model/NIC uniqueness and
        /// when rebuilding the label.
        /// </summary>
        public bool ValidateNetworkIdentityCode(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr)
        {
            bool bolValid = true;

            IdbItem Provider_Items_2001;
            Provider_Items_2001 = objTier.CurrentProvider.Items.get_Item(2001); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

            switch ((dsdbm_dmrNetworkModel_t)Provider_Items_2001.Fields["DSDBM_DMR_MODEL"].get_ValueLong(lngRecordNr)) // DSDBM_DMR_MODEL
            {
                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_auto:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 511, lngNewValue);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_i:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 127, lngNewValue);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_i_a:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 15, lngNewValue);
                    break;

                case dsdbm_dmrNetworkModel_t.dsdbm_dmrNetworkModel_tier_ii:
                    bolValid = this.ValidateMaximum(objTier, strUIID, 3, lngNewValue);
                    break;
            }

            if (bolValid)
            {
                // Validate uniqueness of model/nic combo
                bolValid = this.ModelAndNicAreUnique(objTier, strUIID, lngRecordNr, lngNewValue);
            }

            if (bolValid)
            {
                CalculateNavLabel(objTier.CurrentProvider.Items.get_Item(2001), strUIID, lngNewValue, lngRecordNr);
            }

            return bolValid;
        }

        /// <summary>
        /// Checks the stored LA, then the stored NIC, against the limits passed in. Only the LA
        /// check is made with reset enabled and the record number. If the NIC check fails, the
        /// saved LA is written back. For example, with tier_i_a limits (8, 15), LA 2 passes and NIC
        /// 20 fails, so LA is set back to 2.
        /// </summary>
        private bool ValidateBoth(Itier objTier, int lngMaxLa, int lngMaxNic, int lngNewValue, int lngRecordNr)
        {
            IdbItem Provider_Items_2001;
            Provider_Items_2001 = objTier.CurrentProvider.Items.get_Item(2001); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

            int old_la = Provider_Items_2001.Fields["DSDBM_DMR_LA"].get_ValueLong(lngRecordNr);
            int old_nic = Provider_Items_2001.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"].get_ValueLong(lngRecordNr);

            if (!this.ValidateMaximum(objTier, "DSDBM_DMR_LA", lngMaxLa, old_la, true, lngRecordNr))
            {
                return false;
            }

            if (!this.ValidateMaximum(objTier, "DSDBM_DMR_NETWORK_IDENTITY_CODE", lngMaxNic, old_nic))
            {
                Provider_Items_2001.Fields["DSDBM_DMR_LA"].set_ValueLong(lngRecordNr, old_la);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Validates a Maximum for a field. Uses the return value of ProjectGlobals.ValidateMaxValue.
        /// </summary>
        /// <param name="objTier">current tier</param>
        /// <param name="strFieldId">current UIID</param>
        /// <param name="lngMaximumValue">maximum value of this field</param>
        /// <param name="lngSelectedValue">selected value for this field</param>
        /// <param name="blnReset">should this field be reset after validation failure?</param>
        /// <param name="lngRecordNr">record number of this field</param>
        /// <returns>the value of ProjectGlobals.ValidateMaxValue</returns>
        private bool ValidateMaximum(Itier objTier, string strFieldId, int lngMaximumValue, int lngSelectedValue, bool blnReset = false, int lngRecordNr = 0)
        {
            // Any field id other than the two handled below keeps an empty label.
            string strLabel = string.Empty;

            switch (strFieldId)
            {
                case "DSDBM_DMR_LA":
                    strLabel = TerminalSupportSoftwareResources.Properties.Resources.DmrLa;
                    break;
                
                case "DSDBM_DMR_NETWORK_IDENTITY_CODE":
                    strLabel = TerminalSupportSoftwareResources.Properties.Resources.DmrNetworkCode;
                    break;
            }

            // Always names item 2001 and the "DMR Model" context, whichever field is being
            // checked.
            return ProjectGlobals.ValidateMaxValue(objTier, "DMR Model", strFieldId, strLabel, lngMaximumValue, lngSelectedValue, string.Empty, blnReset, 2001,lngRecordNr);
        }

        /// <summary>
        /// Collects one "model-nic" string per record of item 2001 into a VString with Unique set.
        /// The code relies on Add throwing when a string is already present. For example, if record
        /// 1 is model 1, NIC 5, and record 2 is being changed to NIC 5 under model 1, "1-5" is
        /// added twice and the result is false.
        /// </summary>
        private bool ModelAndNicAreUnique(Itier objTier, string strUIID, int lngRecordNr, int lngNewValue)
        {
            // We need to have a unique combination of model/nic
            VString vsModelNetworkCombos;
            IdbItem dbiDmrNetworkIds;
            int recordCount;
            string model;
            string nic;
            string strMessage;
            bool isValidationSuccess;

            try
            {
                vsModelNetworkCombos = new VString {Unique = true};

                dbiDmrNetworkIds = objTier.CurrentProvider.Items.get_Item(2001); // DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL

                for (recordCount = 1; recordCount <= dbiDmrNetworkIds.RecordCount; ++recordCount)
                {
                    // For the record under edit, the proposed value replaces the stored one, but
                    // only in the field named by strUIID.
                    model = strUIID == "DSDBM_DMR_MODEL" && recordCount == lngRecordNr ? lngNewValue.ToString() : dbiDmrNetworkIds.Fields["DSDBM_DMR_MODEL"].get_ValueLong(recordCount).ToString();
                    nic = strUIID == "DSDBM_DMR_NETWORK_IDENTITY_CODE" && recordCount == lngRecordNr ? lngNewValue.ToString() : dbiDmrNetworkIds.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"].get_ValueLong(recordCount).ToString();

                    vsModelNetworkCombos.Add(model + "-" + nic);
                }

                isValidationSuccess = true;
            }
            catch
            {
                // Any exception raised in the try block, not only a duplicate, leads to this
                // message and a false result.
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.PleaseSelectAUniqueCombinationOfDmrModelAndDmrNetworkCode;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);

                isValidationSuccess = false;
            }

            return isValidationSuccess;
        }

        /// <summary>
        /// Add next available network identity. This information 
        /// is used when a new NIC is created. Data is added to the 
        /// Virtual structure.
        /// </summary>
        /// <param name="provider">Current Provider</param>
        private void AddNextAvailableNetwork(Iprovider provider)
        {
            // Item 2001 is the DSDBM_DMR_NETWORK_IDENTITY_CODES_VIRTUAL
            IdbItem networkIdentityCodes = provider.Items.get_Item(2001);

            // determine the new record's model
            int defaultModel = networkIdentityCodes.Fields["DSDBM_DMR_MODEL"].get_ValueLong(networkIdentityCodes.RecordCount);

            // Item 2001
            IdbField networkIdentityCode = networkIdentityCodes.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"];

            // search for NICs of the same model as the new NIC is going to be
            IEnumerable<int> usedNetworkIdentityCodes =
                networkIdentityCodes.RecordNumbers.Where(
                    recordNumber =>
                    recordNumber != networkIdentityCodes.RecordCount &&
                    (networkIdentityCodes.Fields["DSDBM_DMR_MODEL"].get_ValueLong(recordNumber) == defaultModel)).
                    Select(recordNumber => networkIdentityCode.get_ValueLong(recordNumber));

            // create a list of all possible NICs
            int minimumCode = Convert.ToInt32(networkIdentityCode.Min);
            // The candidate NICs run from the field's Min to its Max. Codes already used by other
            // records with the same model as the new (last) record are removed, and First takes
            // the lowest remaining code. For example, with Min 0, Max 3 and used codes {0, 2}, the
            // result is 1. If every code is used, First throws.
            IEnumerable<int> networkIdentities = Enumerable.Range(minimumCode,
                                                     Convert.ToInt32(networkIdentityCode.Max) - minimumCode + 1);

            // Find the NICs that are not used yet
            IEnumerable<int> availableNetworkIdentityCodes = networkIdentities.Except(usedNetworkIdentityCodes);

            // Add the next available NIC, scanning possible NIC values and finding the first one that is not used yet.
            networkIdentityCode.set_ValueLong(networkIdentityCodes.RecordCount, availableNetworkIdentityCodes.First());
        }

        /// <summary>
        /// Builds "model text - NIC" for one record. Callers in validation pass the field being
        /// edited and its new value, because the record still holds the old value. A null uiid
        /// reads both parts from the record.
        /// </summary>
        private void CalculateNavLabel(IdbItem item, string uiid, int newValue, int recordNumber)
        {
            string strModel = string.Empty;

            int lngModel = (uiid == "DSDBM_DMR_MODEL") ? newValue : item.Fields["DSDBM_DMR_MODEL"].get_ValueLong(recordNumber);

            // The two arrays are parallel: position i of the index array holds a model number as
            // text, and position i of the item array holds its display text.
            string[] strModelArrayIndex = item.Fields["DSDBM_DMR_MODEL"].ComboIndexArray;
            string[] strModelArrayItems = item.Fields["DSDBM_DMR_MODEL"].ComboItemArray;

            // Finds the first index entry equal to the model number and takes the item text at the
            // same position. With no match, the model part stays empty and the label starts with "
            // - ".
            for (int count = 0; count <= (strModelArrayIndex.Length - 1); count++)
            {
                if (strModelArrayIndex[count] == lngModel.ToString())
                {
                    strModel = strModelArrayItems[count];
                    break;
                }
            }

            string strNIC = (uiid == "DSDBM_DMR_NETWORK_IDENTITY_CODE") ? newValue.ToString() : item.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"].get_ValueLong(recordNumber).ToString();
            // The NIC is written as its plain number, for example "<model text> - 7".
            item.Fields["DSDBM_DMR_NIC_NAV_LABEL"].set_ValueString(recordNumber, strModel + (" - ") + strNIC);

        }
    }
}
