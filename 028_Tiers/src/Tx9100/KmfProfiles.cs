/*
 * Manages the profile list kept in item 233 of a provider. It fills a combo with the stored
 * profile IDs, rejects a duplicate ID on edit, blocks deleting an ID that item 200 still
 * references, and gives a newly added record the lowest free ID. A provider-level tracker field
 * mirrors each record's ID and is the sort key after an add. A provider field holds the record
 * number of the current profile, and both the change path and the add path update it. The IP
 * address is stored as one four-number list and is split into four single-number fields for
 * editing, then joined back.
 */
using System;
using System.Collections.Generic;
using ComVectorLib1;
using Types;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Holds only constants, so an instance carries no state from one call to the next.
    /// </summary>
    internal class KmfProfiles
    {
        #region Fields

        /// <summary>
        /// The tracker and current-profile fields are read from the provider itself, while the
        /// profile ID field belongs to the item at cKMFProfileItemNr.
        /// </summary>
        private const string cKMFProfileIDTracker = "KMFProfileId";
        private const string cKMFProfileID = "DSDBM_APCO_KMF_PROFILE_ID";
        private const string cCurrentKMFProfileID = "CurrentKMFProfileNr";
        /// <summary>
        /// Item of the profile list; every method here except OnValidateDeleteKMFProfileID reads
        /// its profile records from this item.
        /// </summary>
        private const int cKMFProfileItemNr = 233;
        /// <summary>
        /// Item searched by text for a profile ID that is still referenced before a delete is
        /// allowed.
        /// </summary>
        private const int cVirtualKMFProfileItemNr = 200;
#endregion Fields

        #region Methods - KmfProfileID

        /// <summary>
        /// Records are numbered from 1, so the loop reads records 1 to RecordCount; IDs 5 and 2
        /// stored in that order give the list empty, "5", "2". The list is cleared only when there
        /// are no records; otherwise the IDs are appended after anything the caller already put in
        /// it. A null list is skipped and true is still returned.
        /// </summary>
        public bool GetKMFProfileIDComboItems(Iprovider objProvider, string strUIID, int lngRecordNr, List<string> xarComboItems)
        // Sets the KMFProfileID selection to the list of KMF profiles that are configured in the 'KMF Profile List'
        {
            if (xarComboItems != null)
            {
                if (objProvider.Items[cKMFProfileItemNr].RecordCount == 0)
                {
                    xarComboItems.Clear();
                    xarComboItems.Add(string.Empty);
                }
                else
                {
                    // Add the KMF profile IDs to the combo selection
                    for (int xlngCounter = 1; xlngCounter <= objProvider.Items[cKMFProfileItemNr].RecordCount; xlngCounter++)
                    {
                        xarComboItems.Add(objProvider.Items[cKMFProfileItemNr].Fields[cKMFProfileID].get_ValueLong(xlngCounter).ToString());
                    }
                    //The first item is an empty string
                    xarComboItems.Insert(0, string.Empty);
                }
            }
            //Action taken by caller
            return true;
        }

        /// <summary>
        /// Reads the ID from the record being deleted in the given item and searches item 200's
        /// virtual profile ID field for its text. Any result other than -1 means a match: a warning
        /// with the ID filled in is shown and false is returned, so the delete is refused.
        /// </summary>
        public bool OnValidateDeleteKMFProfileID(int lngItemNr, int lngRecordNr, Itier tier)
        {
            int ProfileID = tier.CurrentProvider.Items[lngItemNr].Fields[cKMFProfileID].get_ValueLong(lngRecordNr);

            // Validate that KMF PROFILE ID nr has been assigned to APCO Network List configuration
            int xlngRecordNr = tier.CurrentProvider.Items[cVirtualKMFProfileItemNr].Fields["DSDBM_VIRTUAL_KMF_PROFILE_ID"].FindString(ProfileID.ToString());
            if (xlngRecordNr != -1)
            {
                string strMessage = Resources.KmfProfileId_Tk0_CannotBeDeletedAsItIsBeingUsedByOneOrMoreNetworks;
                tier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.Constants.vbExclamation, new string[] { ProfileID.ToString() });
                return false;
            }
            return true;
        }

        /// <summary>
        /// An ID already stored in any record of the list gets a warning and false, before anything
        /// is written. Otherwise the ID goes into the tracker at the edited record and that record
        /// becomes current; entering 7 on record 3 when no record has 7 puts 7 in the tracker at
        /// record 3 and sets the current profile to 3. The profile ID field itself is not written
        /// here.
        /// </summary>
        public bool OnChangeKMFProfileID(Itier tier, int lngKMFProfileID, int lngRecordNr)
        {
            if (tier.CurrentProvider.Items[cKMFProfileItemNr].Fields[cKMFProfileID].FindLong(lngKMFProfileID) != -1)
            {
                string strMessage = Resources.KmfProfileId_Tk0_AlreadyExists;
                tier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.Constants.vbExclamation,
                                      new string[] { lngKMFProfileID.ToString() });
                return false;
            }
            tier.CurrentProvider.get_Field(cKMFProfileIDTracker).set_ValueLong(lngRecordNr, lngKMFProfileID);
            tier.CurrentProvider.get_Field(cCurrentKMFProfileID).set_ValueLong(1, lngRecordNr);
            return true;
        }

        /// <summary>
        /// Looks up the record holding the given ID and stores its number as the current profile;
        /// an ID that is not present stores -1. Always returns true.
        /// </summary>
        public bool OnChangeCurrentKMFProfile(Itier tier, int lngKMFProfileID)
        {
            Iprovider prov = tier.CurrentProvider;
            int recNum = prov.Items[cKMFProfileItemNr].Fields[cKMFProfileID].FindLong(lngKMFProfileID);
            prov.get_Field(cCurrentKMFProfileID).set_ValueLong(1, recNum);
            return true;
        }

        /// <summary>
        /// Gives the lowest unused ID to the record at position RecordCount, which is taken as the
        /// new one. With n records the placeholder leaves at most n-1 IDs in use, so when n is at
        /// least 1 one of 1..n is always free. With IDs 1, 2, 4 and a new fourth record, the
        /// candidates 1..4 yield 3. When n is 0 the loop does not run and -1 is written. UI updates
        /// on field change are switched off for the whole operation.
        /// </summary>
        private bool AddKMFProfileIDs(Itier tier, Iprovider Provider)
        {
            Iprovider currentProvider = tier.CurrentProvider;
            bool blnTempUpdateUIOnFieldChange = currentProvider.UpdateUIOnFieldChange;
            currentProvider.UpdateUIOnFieldChange = false;
            IdbField xobjKMFProfileIDField = currentProvider.Items[cKMFProfileItemNr].Fields[cKMFProfileID];
            IdbField xobjKMFProfileIDTrackerField = currentProvider.get_Field(cKMFProfileIDTracker);
            int xlngCounter = xobjKMFProfileIDField.RecordCount;
            int xlngRecordNr = -1;
            // Mark the new record temporarily before looking for a free ID
            xobjKMFProfileIDField.set_ValueLong(xlngCounter, -1);
            for (int xlngCounter2 = 1; xlngCounter2 <= xlngCounter; xlngCounter2++)
            {
                // FindLong gives -1 when no record holds the candidate ID, so the first such
                // candidate wins.
                if (xobjKMFProfileIDField.FindLong(xlngCounter2) == -1)
                {
                    xlngRecordNr = xlngCounter2;
                    break;
                }
            }

            xobjKMFProfileIDField.set_ValueLong(xlngCounter, xlngRecordNr);
            // The tracker gets the same ID because it is the sort key used next.
            xobjKMFProfileIDTrackerField.set_ValueLong(xlngCounter, xlngRecordNr);
            // The new record is made current after the sort, using the position its ID ends up at.
            tier.CurrentProvider.Items[cKMFProfileItemNr].SortValuesByField(new string[] { cKMFProfileIDTracker });
            tier.CurrentProvider.get_Field(cCurrentKMFProfileID).set_ValueLong(1, xobjKMFProfileIDField.FindLong(xlngRecordNr));
            // Puts back the setting captured before the edits.
            currentProvider.UpdateUIOnFieldChange = blnTempUpdateUIOnFieldChange;
            return true;
        }

        /// <summary>
        /// Runs after a record is added to the list and returns the result of the ID assignment,
        /// which is always true.
        /// </summary>
        public bool PostAddProcessingKMFProfile(Itier tier, Iprovider objProvider, string strGridID)
        {
            return AddKMFProfileIDs(tier, objProvider);
        }

        /// <summary>
        /// Copies the stored profile ID of one record into the tracker field at the same record, so
        /// the two agree for that record.
        /// </summary>
        public void GetVirtualKMFProfileID(Iprovider Provider, int lngRecordNr)
        {
            Provider.get_Field(cKMFProfileIDTracker).set_ValueLong(lngRecordNr,
                                                                   Provider.Items[cKMFProfileItemNr].Fields[cKMFProfileID].get_ValueLong(lngRecordNr));
        }
#endregion

        #region Methods - KMF IP Address

        /// <summary>
        /// Packs the four single-number fields of one record, in order NUM1 to NUM4, into the
        /// list-valued address field; 10, 0, 0, 1 is stored as the list [10, 0, 0, 1]. No range
        /// check is made here.
        /// </summary>
        public void SetKMFIPAddress(Iprovider objProvider, int lngRecNr)
        {
            VLong xlngIP_Address = new VLong { Capacity = 4 };
            IdbItem xItem = objProvider.Items[cKMFProfileItemNr];
            xlngIP_Address.Add(xItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1"].get_ValueLong(lngRecNr));
            xlngIP_Address.Add(xItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2"].get_ValueLong(lngRecNr));
            xlngIP_Address.Add(xItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3"].get_ValueLong(lngRecNr));
            xlngIP_Address.Add(xItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4"].get_ValueLong(lngRecNr));
            xItem.Fields["DSDBM_APCO_OTAR_KMF_IP_ADDRESS"].set_ValueNumList(lngRecNr, xlngIP_Address);
        }

        /// <summary>
        /// Reverse of SetKMFIPAddress: splits the stored list back into the four single-number
        /// fields. A list of any other length, an empty one included, leaves those fields
        /// unchanged.
        /// </summary>
        public void GetKMFIPAddress(Iprovider objProvider, int lngRecNr)
        {
            IdbItem prItem = objProvider.Items[cKMFProfileItemNr];
            VLong xlngIP_Address = prItem.Fields["DSDBM_APCO_OTAR_KMF_IP_ADDRESS"].get_ValueNumList(lngRecNr);

            if (xlngIP_Address.Count == 4)
            {
                prItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1"].set_ValueLong(lngRecNr, xlngIP_Address[0]);
                prItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2"].set_ValueLong(lngRecNr, xlngIP_Address[1]);
                prItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3"].set_ValueLong(lngRecNr, xlngIP_Address[2]);
                prItem.Fields["DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4"].set_ValueLong(lngRecNr, xlngIP_Address[3]);
            }
        }
#endregion Methods - KMF IP Address
    }
}
