/*
 * Checks MPT acquisition settings against a maximum and moves per-network acquisition rows between
 * stored tables and editing buffers. The settings are the acquisition authorisation code and type,
 * the preferred NDD field length and value, and the home zone. The maximum comes from the network
 * signalling mode and the network's LA or LZ bit widths, all computed by GetMaxValue. A failed
 * check shows a message, and some checks reset dependent fields to their defaults. For trunked
 * networks, OnPostRead adds one to the network ids in items 122/123 and fills buffers 1222/1223,
 * the edit handlers work on the buffers, IsformValid copies them back, and OnPreWrite subtracts
 * one and sorts. For DMR, rows are copied between raw items 161/162 and virtual items 2002/2003,
 * filtered by one NIC UID.
 */
using System;
using System.Linq;

using Garteno.Parser;
using Garteno.Utils;
using XpaCore;
using Types;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;


namespace Tiers.T8200
{
    /// <summary>
    /// Has no fields, so each method works only on the provider or tier passed in, and the methods
    /// can be called in any order apart from the read/write pairing noted on OnPostRead.
    /// </summary>
    class clsAcquisition
    {
        #region Mode Authentication

        /// <summary>
        /// Checks only an upper bound: the maximum is worked out from the record's stored type, the
        /// mode and the LA/LZ, so a negative value passes.
        /// </summary>
        public bool ValidateAcqAuthCode(Itier tier, int value, string uiid, int recordNr)
        {

            // No proposed change is passed, so GetMaxValue reads every input from the provider.
            int maxValue = GetMaxValue(tier.CurrentProvider, uiid, recordNr);

            if (value > maxValue)
            {
                tier.Messenger.MsgBox(Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel(uiid), maxValue.ToString());
                return false;
            }
            return true;
        }
        /// <summary>
        /// Validate a) the Acquisition Authorisation Type b) The associated Authorisation Code field
        /// Background:
        /// When a change to MSN is made the MSN values must fall within the MSN value for this network (LA)
        /// When a change to PSN is made the PSN values must fall within the PSN value for this network (LZ)
        /// If the existing code no longer fits the new type, it is reset to its default value.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="value"></param>
        /// <param name="uiid"></param>
        /// <param name="recordNr"></param>
        /// <returns></returns>
        public bool ValidateAcqAuthType(Itier tier, dsdbm_acquisitionAuthorisationType_t value, string uiid, int recordNr)
        {
            // The current network id is read from record 1 of item 1107 and then used as the
            // record index into the per-network fields of item 103.
            Iprovider provider = tier.CurrentProvider;
            int currentMptNetworkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int laStart = provider.Items[103].Fields["DSDBM_MPT_LA"].get_ValueLong(currentMptNetworkId);
            int lzStart = provider.Items[103].Fields["DSDBM_MPT_LZ"].get_ValueLong(currentMptNetworkId);

            // Only MSN and PSN are refused here; FLO and any other type go straight on to the code
            // check below.
            switch (value)
            {
                case dsdbm_acquisitionAuthorisationType_t.dsdbm_MSN:
                    //If the LA is set to zero, there is no available value within the range.
                    if (laStart == 0)
                    {
                        tier.Messenger.MsgBox(Resources.YouCantChooseThisTypeBecauseThe_Tk0_Is0, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_LA"));
                        return false;
                    }
                    break;

                case dsdbm_acquisitionAuthorisationType_t.dsdbm_PSN:
                    //If the LZ is set to zero, there is no available value within the range.
                    if (lzStart == 0)
                    {
                        tier.Messenger.MsgBox(Resources.YouCantChooseThisTypeBecauseThe_Tk0_Is0, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_LZ"));
                        return false;
                    }
                    break;
            }

            // Now that the Acquisition Auth Type has passed, validate the code itself
            int currentAcqCodeValue = provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").get_ValueLong(recordNr);
            // The proposed type goes in as newValue, but GetMaxValue uses it as the type only when
            // uiid is DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE; otherwise the stored type is used.
            // Example: PSN with LZ 3 gives a maximum of 7.
            int maxValue = GetMaxValue(provider, "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE", recordNr, uiid, (int)value);

            // Example: a stored code of 9 against a maximum of 7 shows the message and resets the
            // code.
            if (currentAcqCodeValue > maxValue)
            {
                tier.Messenger.MsgBox(Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisTypeAndWillBeResetToItsDefaultValue, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE"), maxValue.ToString());
                // The type change is still accepted (true is returned); only the code that no
                // longer fits is put back to its default.
                provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").ResetToDefault(recordNr);
            }

            return true;
        }

        /// <summary>
        /// Checks a new NDD field length, then resets the record's NDD value if it no longer fits
        /// in that many bits.
        /// </summary>
        public bool ValidateNddFieldLength(Itier tier, int value, string uiid, int recordNr)
        {

            Iprovider provider = tier.CurrentProvider;
            int minValue = Convert.ToInt32(provider.get_Field(uiid).Min);
            // For the length field, the maximum depends only on the mode: 4 in NDD-only signalling
            // and 9 otherwise.
            int maxValue = GetMaxValue(provider, uiid, recordNr);

            //Check that the new value entered is still valid
            if (value > maxValue || value < 1)
            {
                tier.Messenger.MsgBox(Resources.YouMustEnterAValueBetween_Tk0_And_Tk1_ForThisTypeOfNetwork, MsgBoxStyle.Exclamation, minValue.ToString(), maxValue.ToString());
                return false;
            }

            // The stored NDD value is read before anything changes, so it can be compared against
            // the maximum for the proposed length.
            int currentNddValue = provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE").get_ValueLong(recordNr);
            // Passing the proposed length makes the maximum value 2^length - 1. For example, a
            // length of 3 gives 7, so a stored value of 12 would be reset.
            int maxValue2 = GetMaxValue(provider, "DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE", recordNr, uiid, value);


            //Check that the NDD Value is appropriate for this length
            if (currentNddValue > maxValue2)
            {
                tier.Messenger.MsgBox(Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisFieldLengthAndWillBeResetToItsDefaultValue, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE"), maxValue2.ToString());
                provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE").ResetToDefault(recordNr);
            }

            return true;
        }


        /// <summary>
        /// The maximum is 2^(stored field length) - 1 for this record, so this check depends on the
        /// length being saved first.
        /// </summary>
        public bool ValidateNddValue(Itier tier, int value, string uiid, int recordNr)
        {
            int maxValue = GetMaxValue(tier.CurrentProvider, uiid, recordNr);

            if (value > maxValue)
            {
                tier.Messenger.MsgBox(Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel(uiid), maxValue.ToString());
                return false;
            }

            return true;
        }

        /// <summary>
        /// Record 1 is passed only because GetMaxValue needs one; the home-zone maximum is 2^LZ - 1
        /// of the current network and does not depend on the record.
        /// </summary>
        public bool ValidateHomeZone(Itier tier, int value, string uiid)
        {
            int maxValue = GetMaxValue(tier.CurrentProvider, uiid, 1);

            if (value > maxValue)
            {
                tier.Messenger.MsgBox(Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel(uiid), maxValue.ToString());
                return false;
            }

            return true;
        }

        /// <summary>
        /// Rechecks every stored acquisition code, every NDD length and the current network's home
        /// zone against maximums recomputed with a proposed change (uiid = value). Each entry that
        /// has gone out of range is reset. It returns false only when the user declines the prompt.
        /// </summary>
        public bool ResetAcquisitionData(Itier tier, bool displayMsg, string uiid, int value)
        {
            int _value = 0;
            int maxValue = 0;
            // This value is shared by all three sections, so the user is asked at most once. After
            // a Yes, later resets go ahead without asking again.
            MsgBoxResult msgResult = MsgBoxResult.No;
            Iprovider provider = tier.CurrentProvider;
            string msg = Resources.AllAcquisitionDataValuesWhichAreNoLongerValidWillBeResetToTheirDefaultValuesDoYouWishToProceed;

            // Records are 1-based, so the loop runs from 1 to RecordCount inclusive.
            int records = provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").RecordCount;
            for (int i = 1; i <= records; i++)
            {
                _value = provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").get_ValueLong(i);
                // The proposed value enters the maximum through the mode, LA or LZ; the type for
                // each record still comes from the stored data unless uiid is the type field.
                maxValue = GetMaxValue(provider, "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE", i, uiid, value);
                if (_value > maxValue)
                {
                    // The prompt comes before the first reset, so a No returns before anything has
                    // been changed. With displayMsg false, resets happen silently.
                    if (msgResult != MsgBoxResult.Yes)
                    {
                        if (displayMsg)
                        {
                            msgResult = tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
                            if (msgResult != MsgBoxResult.Yes)
                                return false;
                        }
                    }

                    provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").ResetToDefault(i);
                    // The type is reset together with the code, so the pair stays consistent even
                    // if the default code would not fit the old type.
                    provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE").ResetToDefault(i);
                }
            }

            records = provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").RecordCount;
            for (int i = 1; i <= records; i++)
            {
                _value = provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").get_ValueLong(i);
                // Example: switching to NDD-only lowers the length maximum from 9 to 4, so a
                // stored length of 6 is reset along with its value.
                maxValue = GetMaxValue(provider, "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH", i, uiid, value);
                if (_value > maxValue)
                {
                    if (msgResult != MsgBoxResult.Yes)
                    {
                        if (displayMsg)
                        {
                            msgResult = tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
                            if (msgResult != MsgBoxResult.Yes)
                                return false;
                        }
                    }

                    provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").ResetToDefault(i);
                    provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE").ResetToDefault(i);
                }
            }

            // The home zone is stored per network, so it is read from item 120 at the current
            // network's record and not looped over.
            int networkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            _value = provider.Items[120].Fields["DSDBM_MPT_HOME_ZONE"].get_ValueLong(networkId);
            // Record 1 is only a placeholder; the home-zone branch of GetMaxValue ignores it.
            maxValue = GetMaxValue(provider, "DSDBM_MPT_HOME_ZONE", 1, uiid, value);
            if (_value > maxValue)
            {
                if (msgResult != MsgBoxResult.Yes)
                {
                    if (displayMsg)
                    {
                        msgResult = tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
                        if (msgResult != MsgBoxResult.Yes)
                            return false;
                    }
                }

                // The reset targets the current network's record, the same index used for the read
                // above.
                provider.get_Field("DSDBM_MPT_HOME_ZONE").ResetToDefault(networkId);

            }
            return true;
        }

        /// <summary>
        /// This routine is used to determine the max acceptable value of a field
        /// newUiid and newvalue are used to test proposed changes without committing the changes to CCSDB first
        /// If no new value is in play, simply enter 0, or -1 for type
        /// In some cases, the new value may be used rather than the old value.
        /// For most other cases, the new value is irrelevant, as the effect occurs based on the originating parameters. ie MSN, PSN
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="uiid"></param>
        /// <param name="recordNr"></param>
        /// <param name="newUiid"></param>
        /// <param name="newValue"></param>
        /// <returns></returns>
        private int GetMaxValue(Iprovider provider, string uiid, int recordNr, string newUiid = "", int newValue = -1)
        {
            // This value is returned only when uiid matches no case, or when the acquisition type
            // is not FLO, MSN or PSN.
            int maxValue = 0;
            dsdbm_networkSignalling_t currentMode;   //#0 = PFLO, #3 = NoSig, #1 = NDD, #2 = SNFO, #4 = FullNoSig
            int la;
            int lz;
            int fieldLength;

            // Mode, LA and LZ are all taken from the current network's record in item 103.
            int currentMptNetworkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            //==================
            if (newUiid == "DSDBM_MPT_NETWORK_TYPE")
            {
                currentMode = (dsdbm_networkSignalling_t)newValue;
            }
            else
            {
                currentMode = (dsdbm_networkSignalling_t)(provider.Items[103].Fields["DSDBM_MPT_NETWORK_TYPE"].get_ValueLong(currentMptNetworkId));
            }

            //==================
            if (newUiid == "DSDBM_MPT_LA")
            {
                la = newValue;
            }
            else
            {
                la = provider.Items[103].Fields["DSDBM_MPT_LA"].get_ValueLong(currentMptNetworkId);
            }

            //==================
            if (newUiid == "DSDBM_MPT_LZ")
            {
                lz = newValue;
            }
            else
            {
                lz = provider.Items[103].Fields["DSDBM_MPT_LZ"].get_ValueLong(currentMptNetworkId);
            }

            switch (uiid)
            {
                case "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE":
                    dsdbm_acquisitionAuthorisationType_t acqAuthType;
                    // The type comes from newValue only when a type change is being tested;
                    // otherwise it is read for the given record.
                    if (newUiid == "DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE")
                        acqAuthType = (dsdbm_acquisitionAuthorisationType_t)newValue;
                    else
                        acqAuthType = (dsdbm_acquisitionAuthorisationType_t)(provider.get_Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE").get_ValueLong(recordNr));

                    switch (acqAuthType)
                    {
                        case dsdbm_acquisitionAuthorisationType_t.dsdbm_ACQUISITION_AUTHORISATION_FLO:
                            // FLO is allowed in a NDD network
                            if (currentMode == dsdbm_networkSignalling_t.dsdbm_SIG_NDD_ONLY)
                                return 15;  // 4 bit field
                            else
                                return 511; // 9 bit field
                        case dsdbm_acquisitionAuthorisationType_t.dsdbm_MSN:
                            // LA is a bit width, so the maximum is 2^LA - 1. For example, LA 4
                            // gives 15, and LA 0 gives 0. Convert.ToInt32 throws OverflowException
                            // once the width exceeds 31.
                            return Convert.ToInt32(Math.Pow(2, la) - 1);

                        case dsdbm_acquisitionAuthorisationType_t.dsdbm_PSN:
                            // The same rule uses LZ: LZ 2 gives 3.
                            return Convert.ToInt32(Math.Pow(2, lz) - 1);

                    }
                    // Falls through to return 0 for an unrecognised type.
                    break;

                case "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH":
                    // Outside NDD-only mode the length may be up to 9 bits.
                    if (currentMode != dsdbm_networkSignalling_t.dsdbm_SIG_NDD_ONLY)
                        return 9;

                    //Always return 4 bits.  The actual value of the lenght field may have a value up to 15, but
                    //within PFLO this implies an extension byte (zero valued).  So it is invalid
                    return 4;


                case "DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE":
                    #region NDD Value
                    // A proposed length is used when the length itself is being changed, as in
                    // ValidateNddFieldLength.
                    if (newUiid == "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH")
                        fieldLength = newValue;
                    else
                        fieldLength = provider.get_Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").get_ValueLong(recordNr);

                    // Example: a length of 5 gives a maximum value of 31.
                    return Convert.ToInt32(Math.Pow(2, fieldLength) - 1);

                #endregion

                case "DSDBM_MPT_HOME_ZONE":
                    // HomeZone is always the LZ value.   (ie for 2 bit LZ, 11 is the Largest Value available to hit your home zone)
                    return Convert.ToInt32(Math.Pow(2, lz) - 1);
            }
            return maxValue;
        }




        #endregion

        #region Trunked Neworking Events

        /// <summary>
        /// Tags the last buffer record with the id that the tracker maps the current network to.
        /// This assumes the new row has just been appended as the last record.
        /// </summary>
        public bool AddAcquisitionAuthorisation(Iprovider provider)
        {
            IdbItem ACQ = provider.Items[1222];
            int currentMptNetworkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            // Item 106 maps the network index to the id stored in the acquisition rows; the same
            // mapping is used in IsformValid.
            int newMptNetworkId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkId);
            IdbField NETWORK_ID = ACQ.Fields["DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID"];
            // RecordCount is the last 1-based record, which is the newest row.
            NETWORK_ID.set_ValueLong(NETWORK_ID.RecordCount, newMptNetworkId);

            return true;
        }

        /// <summary>
        /// Does the same as AddAcquisitionAuthorisation for the NDD preference buffer and its
        /// network id field.
        /// </summary>
        public bool AddNddPreferenceData(Iprovider provider)
        {
            IdbItem NDD = provider.Items[1223];
            int currentMptNetworkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int newMptNetworkId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkId);
            IdbField NETWORK_ID = NDD.Fields["DSDBM_MPT_PREF_NDD_NETWORK_ID"];
            NETWORK_ID.set_ValueLong(NETWORK_ID.RecordCount, newMptNetworkId);

            return true;
        }

        /// <summary>
        /// Performs no validation and always returns true. It writes the edited buffer rows back
        /// into the full tables for the current network.
        /// </summary>
        public bool IsformValid(Itier tier)
        {
            int currentMptNetworkId = tier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int newMptNetworkId = tier.CurrentProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkId);

            IdbItem ACQ = tier.CurrentProvider.Items[122];
            IdbItem NDD = tier.CurrentProvider.Items[123];

            IdbItem ACQ_Buffer = tier.CurrentProvider.Items[1222];
            IdbItem NDD_Buffer = tier.CurrentProvider.Items[1223];

            // The current network's old rows are removed first so that copying in the buffer does
            // not leave both old and new rows.
            ACQ.EmptyItemByFilterLong("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", newMptNetworkId, true);
            ACQ_Buffer.CopyToItem(ACQ);

            NDD.EmptyItemByFilterLong("DSDBM_MPT_PREF_NDD_NETWORK_ID", newMptNetworkId, true);
            NDD_Buffer.CopyToItem(NDD);

            return true;
        }

        /// <summary>
        /// Reloads both buffers with the rows of the chosen network and refreshes their grids. The
        /// id is used directly as the filter, with no tracker lookup.
        /// </summary>
        public void OnChangeMPTNetwork(Itier tier, int newMptNetworkId)
        {
            IdbItem ACQ = tier.CurrentProvider.Items[122];
            IdbItem NDD = tier.CurrentProvider.Items[123];
            IdbItem ACQ_Buffer = tier.CurrentProvider.Items[1222];
            IdbItem NDD_Buffer = tier.CurrentProvider.Items[1223];

            // The buffer is emptied first so it holds only the new network's rows.
            ACQ_Buffer.EmptyItem(true);
            ACQ.CopyToItemByFilterLong(ACQ_Buffer, "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", newMptNetworkId);
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE");

            NDD_Buffer.EmptyItem(true);
            NDD.CopyToItemByFilterLong(NDD_Buffer, "DSDBM_MPT_PREF_NDD_NETWORK_ID", newMptNetworkId);
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH");
        }

        /// <summary>
        /// Returns at once when no trunked network exists. Otherwise it adds one to every network
        /// id in items 122/123 and loads the buffers with the rows whose id equals the tracker's
        /// record 1.
        /// </summary>
        public void OnPostRead(Itier tier)
        {
            if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider))
                return;

            IdbItem ACQ = tier.CurrentProvider.Items[122];
            IdbItem NDD = tier.CurrentProvider.Items[123];
            IdbItem ACQ_Buffer = tier.CurrentProvider.Items[1222];
            IdbItem NDD_Buffer = tier.CurrentProvider.Items[1223];

            // The buffers start on the network id held in record 1 of the tracker.
            int Network0 = tier.CurrentProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);

            IdbField ACQ_NETWORK_ID = ACQ.Fields["DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID"];
            // This +1 is undone by the -1 in OnPreWrite, so the two must run once each per
            // read/write cycle or the stored ids drift.
            for (int i = 1; i <= ACQ_NETWORK_ID.RecordCount; i++)
            {
                ACQ_NETWORK_ID.set_ValueLong(i, ACQ_NETWORK_ID.get_ValueLong(i) + 1);
            }

            IdbField NDD_NETWORK_ID = NDD.Fields["DSDBM_MPT_PREF_NDD_NETWORK_ID"];
            for (int i = 1; i <= NDD_NETWORK_ID.RecordCount; i++)
            {
                NDD_NETWORK_ID.set_ValueLong(i, NDD_NETWORK_ID.get_ValueLong(i) + 1);
            }

            // Both buffers are cleared before the filtered copies so rows from an earlier read are
            // not kept.
            ACQ_Buffer.EmptyItem(true);
            NDD_Buffer.EmptyItem(true);

            ACQ.CopyToItemByFilterLong(ACQ_Buffer, "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", Network0);
            NDD.CopyToItemByFilterLong(NDD_Buffer, "DSDBM_MPT_PREF_NDD_NETWORK_ID", Network0);
        }

        /// <summary>
        /// Reverses the +1 from OnPostRead on every network id and sorts each table by that id
        /// before it is written.
        /// </summary>
        public void OnPreWrite(Iprovider provider)
        {
            if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(provider))
            {
                return;
            }

            // Each table is adjusted only when both it and its buffer exist; otherwise its ids are
            // left as they are.
            if (provider.Items.Exists(122) && provider.Items.Exists(1222))
            {
                IdbItem ACQ_Table = provider.Items[122];
                IdbField NETWORK_ID = ACQ_Table.Fields["DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID"];
                for (int i = 1; i <= NETWORK_ID.RecordCount; i++)
                {
                    NETWORK_ID.set_ValueLong(i, NETWORK_ID.get_ValueLong(i) - 1);
                }
                // Sorting groups the rows by network, since IsformValid appends buffer rows at the
                // end.
                ACQ_Table.SortValuesByField(new string[] { "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID" });
            }

            if (provider.Items.Exists(123) && provider.Items.Exists(1223))
            {
                IdbItem NDD_Table = provider.Items[123];
                IdbField NETWORK_ID = NDD_Table.Fields["DSDBM_MPT_PREF_NDD_NETWORK_ID"];
                for (int i = 1; i <= NETWORK_ID.RecordCount; i++)
                {
                    NETWORK_ID.set_ValueLong(i, NETWORK_ID.get_ValueLong(i) - 1);
                }
                NDD_Table.SortValuesByField(new string[] { "DSDBM_MPT_PREF_NDD_NETWORK_ID" });
            }
        }
        #endregion

        #region Dmr Network Events

        /// <summary>
        /// Writes the virtual DMR acquisition rows back into the raw items for the current NIC. It
        /// does nothing if the raw items are missing or the NIC table is empty.
        /// </summary>
        public void PersistAcquisitionData(Iprovider provider)
        {
            if (!HasDmrAcquisitionItems(provider))
            {
                return;
            }

            IdbItem nicNetworkIdTable = provider.Items[2001];

            if (nicNetworkIdTable.RecordCount == 0)
                return;

            // The current NIC index from item 1107 is a record number in item 2001. The UID stored
            // there is the value used to filter the rows.
            int defaultNicId = provider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int nicId = nicNetworkIdTable.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(defaultNicId);

            UpdateRawDmrAcquisitionDataFromVirtual(provider, nicId);
        }

        /// <summary>
        /// Loads the virtual DMR rows for the current NIC from the raw items, then refreshes both
        /// grids so the UI shows them.
        /// </summary>
        public void UpdateAcquisitionDataOnUi(Iprovider provider, ITransMessage messenger)
        {
            if (!HasDmrAcquisitionItems(provider))
            {
                return;
            }

            if (provider.Items[2001].RecordCount == 0)
                return;

            int defaultNicId = provider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].get_ValueLong(1);
            int nicId = provider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(defaultNicId);

            UpdateVirtualDmrAcquisitionDataFromRaw(provider, nicId);

            messenger.RefreshGridByUIID("DSDBM_DMR_ACQ_AUTH_TYPE");
            messenger.RefreshGridByUIID("DSDBM_DMR_SITE_PREF_FIELD_LENGTH");
        }

        /// <summary>
        /// Only the raw items 161/162 are checked for existence; the virtual items 2002/2003 are
        /// assumed to exist.
        /// </summary>
        private void UpdateVirtualDmrAcquisitionDataFromRaw(Iprovider provider, int nicId)
        {
            if (!HasDmrAcquisitionItems(provider))
            {
                return;
            }

            IdbItem rawAcqAuthItem = provider.Items[161];
            IdbItem virtualAcqAuthItem = provider.Items[2002];

            IdbItem rawSiteNddPrefItem = provider.Items[162];
            IdbItem virtualSiteNddPrefItem = provider.Items[2003];

            // Each virtual item is emptied before the copy, so it ends up holding only the rows
            // whose NIC UID equals nicId.
            virtualSiteNddPrefItem.EmptyItem(true);
            rawSiteNddPrefItem.CopyToItemByFilter(virtualSiteNddPrefItem, new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" }, new object[] { nicId });

            virtualAcqAuthItem.EmptyItem(true);
            rawAcqAuthItem.CopyToItemByFilter(virtualAcqAuthItem, new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" }, new object[] { nicId });
        }

        /// <summary>
        /// Replaces only the raw rows for nicId; rows belonging to other NICs stay as they are.
        /// </summary>
        private void UpdateRawDmrAcquisitionDataFromVirtual(Iprovider provider, int nicId)
        {
            if (!HasDmrAcquisitionItems(provider))
            {
                return;
            }

            IdbItem rawAcqAuthItem = provider.Items[161];
            IdbItem virtualAcqAuthItem = provider.Items[2002];

            IdbItem rawSiteNddPrefItem = provider.Items[162];
            IdbItem virtualSiteNddPrefItem = provider.Items[2003];

            // The raw rows for this NIC are removed first so the copied virtual rows replace them
            // rather than duplicate them.
            rawAcqAuthItem.EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", nicId, true);
            virtualAcqAuthItem.CopyToItemByFilter(rawAcqAuthItem, new string[] { "DSDBM_DMR_ACQ_AUTH_NIC_UID" }, new object[] { nicId });


            rawSiteNddPrefItem.EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", nicId, true);
            virtualSiteNddPrefItem.CopyToItemByFilter(rawSiteNddPrefItem, new string[] { "DSDBM_DMR_SITE_PREFERENCE_NIC_UID" }, new object[] { nicId });
        }

        /// <summary>
        /// Both raw DMR items must exist; every DMR method returns early without them.
        /// </summary>
        private bool HasDmrAcquisitionItems(Iprovider provider)
        {
            return provider.Items.Exists(161) && provider.Items.Exists(162);
        }

        #endregion
    }
}
