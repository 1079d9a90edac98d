/*
 * Enforces the limits on MPT status messages and keeps the status message records in step between
 * their stored form and their editing form. Two provider items hold the data.
 * DSDBM_MPT_STATUS_MESSAGES holds every network's records, and DSDBM_MPT_STATUS_MESSAGES_VIRTUAL
 * holds the records of the network being edited. OnPostRead converts stored records into editing
 * form and loads the first network into the virtual item, and OnChangeMPTNetwork reloads that
 * view. IsformValid copies view edits back into the full item, and OnPreWrite converts everything
 * back, linking each network's names into a ring of alpha label records. The limits depend on the
 * network type and on whether dispatcher queue requests count as a status.
 */
namespace Tiers.T8200
{
    #region Imports

    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;
    using ComVectorLib1;
    using Microsoft.VisualBasic;

    using Garteno.DataSchema;
    using Garteno.DataSchema.Torso;
    using Types;

    using Convert = System.Convert;
    using Resources = TerminalSupportSoftwareResources.Properties.Resources;
    using Math = System.Math;

    #endregion

    /// <summary>
    ///   MPT Status I/O Class
    /// </summary>
    public class clsMPTStatusMsg
    {
        #region Public Methods (1) 

        /// <summary>
        /// Gets the max Status Message ID
        /// </summary>
        /// <param name="objProvider">
        /// </param>
        /// <returns>
        /// </returns>
        public short GetMaxStatusMessageId(Iprovider objProvider)
        {
            // The network type decides the ceiling. Tier II networks, alone or together with Tier
            // III, allow status values up to 127, and every other type allows up to 31.
            var lngNetworkType = TierSupport.gobjLocalTier.MPT.GetCurrentNetworkType(objProvider);
            return (lngNetworkType == dsdbm_dmrNetworkType_t.DSDBM_DMR_NETWORK_TYPE_TIER_II)
                   || (lngNetworkType == dsdbm_dmrNetworkType_t.DSDBM_DMR_NETWORK_TYPE_TIER_II_AND_TIER_III)
                       ? (short)127
                       : (short)31;
        }

        /// <summary>
        /// Counts the full status item, so records of every network are included, not only the
        /// displayed one. When that count exceeds MaxMessages, it shows an information box and
        /// returns false.
        /// </summary>
        public virtual bool ValidateNetworksStatusMessageCount(Iprovider provider, ITransMessage messenger, int MaxMessages)
        {
            var statuses = provider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES];
            // A count equal to MaxMessages still passes; only a larger count stops the caller.
            if (statuses.RecordCount <= MaxMessages)
                return true;
            // If we have reached this then the number of status message for this network is bigger format then this database version can handel and we have to stop
            messenger.MsgBox(Resources.MptTooManyStatusMessagesForTargetDatabaseVersion, MsgBoxStyle.Information);
            return false;
        }

        /// <summary>
        /// Performs the network type change.
        /// The Network Type Change event handler
        /// </summary>
        /// <param name="objTier">
        /// The tier interface
        /// </param>
        /// <param name="newValue">Network Type</param>
        /// <param name="lngRecordNr">Record Number</param>
        /// <returns>False to cancel using the field value change in the calling fiels</returns>
        public bool NetworkTypeChange(Itier objTier, dsdbm_dmrNetworkType_t newValue, int lngRecordNr)
        {
            Iprovider objCurrentProvider = objTier.CurrentProvider;
            // Only a switch to Tier III can shrink the allowed range, so every other new value
            // returns true without checking anything.
            if (newValue == dsdbm_dmrNetworkType_t.DSDBM_DMR_NETWORK_TYPE_TIER_III)
            {
                // lngRecordNr picks the network's record in both the call options and the data
                // parameters items. The ceiling is 31 when queue requests count as a status and 30
                // when they don't, because the top value is then kept back, as CanAddStatusMsg
                // also assumes.
                var maxMessages = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_CALL_OPTIONS].Fields["DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS"].get_ValueLong(lngRecordNr) == 1 ? 31 : 30;

                var statusMessages = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL];
                // Sorting by status value puts the highest value in the last record, so checking
                // that record alone shows whether any value is over the ceiling.
                statusMessages.SortValuesByField(DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_IDTRACKER);
                if (statusMessages.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_IDTRACKER].get_ValueLong(statusMessages.RecordCount) > maxMessages)
                {
                    var message = Resources.IfYouProceedAnyStatusMessagesAbove_Tk0_WillBeDeletedFromTheStatusMessagesGridDoYouWishToProceed;
                    if (objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information, Convert.ToString(maxMessages)) == MsgBoxResult.Yes)
                    {
                        // Walks back from the highest value and stops at the first value within
                        // range. For example, with a ceiling of 30 and values 28, 29, 31, 40, it
                        // deletes the records for 40 and 31 and keeps 29 and 28. Deleting from the
                        // end also keeps the lower record numbers in place.
                        for (var i = statusMessages.RecordCount; i >= 1; i--)
                        {
                            if (statusMessages.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_IDTRACKER].get_ValueLong(i) <= maxMessages)
                                break;

                            statusMessages.DeleteRecord(i);
                        }
                    }
                    else
                        return false;
                }

                var statusValueField = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_DATA_PARAMETERS].Fields["DSDBM_MPT_AVL_STATUS_VALUE"];
                // The GPS status value in the data parameters must also fit under the new ceiling.
                // If it doesn't, the code resets it to the field's default without asking and then
                // tells the user.
                if (statusValueField.get_ValueLong(lngRecordNr) > maxMessages)
                {
                    statusValueField.set_ValueLong(lngRecordNr, statusValueField.DefaultValueLong);
                    var message = Resources.TheStatusValueOnTheGpsTabOfTheDataParametersFormHasBeenResetToItsDefaultValue_Tk0_AsItWasOutsideOfTh;
                    objTier.Messenger.MsgBox(message, MsgBoxStyle.Information, Convert.ToString(statusValueField.DefaultValueLong));
                }
            }
            return true;
        }

        /// <summary>
        /// Performs the add MPT status value.
        /// </summary>
        /// <param name="objTier">The tier interface.</param>
        /// <returns></returns>
        public bool AddMPTStatusValue(Itier objTier)
        {
            // Fills in the record that was just added to the virtual item, which is taken to be
            // its last record. The method always returns true.
            var objCurrentProvider = objTier.CurrentProvider;

            // Get the network ids
            var networkID = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            // The current network position is a record number. The status records store the
            // network's ID tracker value instead, so the position is first converted through the
            // networks item.
            var networkIdTracker = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkID);

            // The call options are read at the network's record position, not at its tracker
            // value.
            var isTreatedAsResponse = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_CALL_OPTIONS].Fields["DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS"].get_ValueLong(networkID) == 1;

            var statusMessages = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL];
            var newStatusId = statusMessages.RecordCount;

            // The select network id must match the added record network id
            statusMessages.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSGS_NETWORK_ID].set_ValueLong(newStatusId, networkIdTracker);

            var idTrackerField = statusMessages.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_IDTRACKER];

            // The reserved value passed on is -1 when queue requests count as a status and 0 when
            // they don't. The provider's free-ID search then picks the value written to the new
            // record.
            var lastReservedStatusValue = isTreatedAsResponse
                                            ? -1
                                            : 0;
            var nextStatusValue = ((IPartitionReader)objCurrentProvider).get_Field("DSDBM_MPT_STATUS_IDTRACKER").GetNextAvailableId(-1, lastReservedStatusValue);

            idTrackerField.set_ValueLong(newStatusId, nextStatusValue);

            // The default name pads the status value to three digits. For example, 7 gives "00" +
            // "7" = "007", 42 gives "0042" and keeps the last three characters "042", and 127
            // stays "127".
            var newStatus = string.Format(Resources.Status_Tk0_, Strings.Right("00" + Convert.ToString(idTrackerField.get_ValueLong(newStatusId)), 3));
            statusMessages.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSG].set_ValueString(newStatusId, newStatus);

            return true;
        }

        /// <summary>
        /// Fills comboItems with the status values that the current network can use and that no
        /// record in the virtual item already holds.
        /// </summary>
        public void GetMPTStatuses(Iprovider provider, int recordNumber, List<string> comboItems)
        {
            var torso = provider.Torso();
            var currentMptNetworkId = torso.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS[1].DSDBM_CURRENT_MPT_NETWORK_ID;
            var isRequestTreatedAsStatus = torso.DSDBM_MPT_CALL_OPTIONS[currentMptNetworkId].DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS == dsdbm_enable_t.DSDBM_ENABLE_ON;
            
            // This number is the count given to Enumerable.Range, not the highest value. With a
            // ceiling of 31 and the setting on, the range starts at 0 with count 32, giving 0 to
            // 31. With the setting off, it starts at 1 with count 30, giving 1 to 30, so 0 and 31
            // are reserved.
            var maxStatusMessage = 
                isRequestTreatedAsStatus
                    ? GetMaxStatusMessageId(provider) + 1
                    : GetMaxStatusMessageId(provider) - 1;

            var minStatusMessage = isRequestTreatedAsStatus ? 0 : 1;
            var availableStatusIds = torso.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL.Select(messages => messages.DSDBM_MPT_STATUS_IDTRACKER);

            // Except drops every value already in use and also removes duplicates.
            var statusIds = Enumerable.Range(minStatusMessage, maxStatusMessage)
                                      .Except(availableStatusIds)
                                      .ToList();

            // The caller's list is cleared first, so stale entries from an earlier network never
            // remain.
            comboItems.Clear();
            comboItems.AddRange(
                statusIds
                    .Select(id => id.ToString())
                );
        }

        /// <summary>
        /// Happens before the save
        /// </summary>
        /// <param name="objTier">The tier interface.</param>
        public void OnPreWrite(Itier objTier)
        {
            // Runs before saving. It turns the status records into stored form: network IDs become
            // zero based, and each message name moves into an alpha label record. Label references
            // are stored zero based, which is why every label record number has 1 taken off.
            var objCurrentProvider = objTier.CurrentProvider;

            var objLabelSet = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_ALPHA_LABEL];
            var objNetItem = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_NETWORKS];
            var objNetLabel = objNetItem.Fields[DSDBM_MPT_NETWORKS_itemFields.DSDBM_MPT_NETWORKS_STATUS_LABEL_REF];
            var objNetID = objNetItem.Fields[DSDBM_MPT_NETWORKS_itemFields.DSDBM_MPT_NETWORKS_ID];

            var objStatItem = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES];
            var objStatField = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSG];
            var objCallLabel = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_CALL_LABEL_REF];
            var objStatValue = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_VALUE];

            var objStatNetID = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSGS_NETWORK_ID];

            // Sorting by network ID, then by status value, makes each network's records one
            // contiguous run. The ring-building loop below depends on that.
            objStatItem.SortValuesByField(DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSGS_NETWORK_ID,
                                          DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_IDTRACKER);

            var objFields = objLabelSet.Fields;
            var objLabelField = objFields[DSDBM_ALPHA_LABEL_itemFields.DSDBM_ALPHA_LABEL_LABEL];
            var objNextField = objFields[DSDBM_ALPHA_LABEL_itemFields.DSDBM_ALPHA_LABEL_NEXT_ITEM];
            var objPrevField = objFields[DSDBM_ALPHA_LABEL_itemFields.DSDBM_ALPHA_LABEL_PREV_ITEM];
            var objTypeField = objFields[DSDBM_ALPHA_LABEL_itemFields.DSDBM_ALPHA_LABEL_TYPE];
            var objRefField = objFields[DSDBM_ALPHA_LABEL_itemFields.DSDBM_ALPHA_LABEL_REF_ITEM_ID];

            // Set all status label ref fields to 0 as kind of a reset
            for (var counter = 1; counter <= objNetLabel.RecordCount; counter++)
            {
                // Every network's label reference is first reset to 0. A network without status
                // messages keeps that value, because the loop below only sets networks that own
                // records.
                objNetLabel.set_ValueLong(counter, 0);
            }


            // Both markers stay at -1 while no ring is open. lngFirstRec holds a run's first label
            // record and lngPrevRec holds the label record written just before.
            var lngPrevRec = -1;
            var lngFirstRec = -1;
            for (var i = 1; i <= objStatField.RecordCount; i++) // Set corresponding status for each MPT network
            {
                // Converts the stored network ID to zero-based form. Only records up to i have
                // been converted, so record i + 1 still carries its original value.
                var lngNet = objStatNetID.get_ValueLong(i) - 1; // Pointer to MPT networks
                objStatNetID.set_ValueLong(i, lngNet); // Change to previous network id

                var lngLabelRecord = objLabelSet.AddRecord(); // get label record
                if (lngFirstRec == -1)
                {
                    lngFirstRec = lngLabelRecord;
                    // On the first record of a run, the network whose ID field equals the
                    // converted value gets its label reference pointed at this label record. If no
                    // network matches, nothing is set.
                    var lngOnePlus = objNetID.FindLong(lngNet, CVSearchDirection.searchForward);
                    if (lngOnePlus != -1)
                    {
                        objNetLabel.set_ValueLong(lngOnePlus, lngLabelRecord - 1);
                    }
                }
                // The status record keeps the zero-based number of its label record, and
                // OnPostRead later adds 1 back to read the name.
                objCallLabel.set_ValueLong(i, lngLabelRecord - 1);
                // The status value is saved from the ID tracker, which OnPostRead later restores
                // from this field.
                objStatValue.set_ValueLong(i, objTier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES]
                                                          .Fields[
                                                              DSDBM_MPT_STATUS_MESSAGES_itemFields
                                                                  .
                                                                  DSDBM_MPT_STATUS_IDTRACKER]
                                                          .get_ValueLong(i));
                objLabelField.set_ValueString(lngLabelRecord, objStatField.get_ValueString(i));
                // The label refers back to its status record by a zero-based record number.
                objRefField.set_ValueLong(lngLabelRecord, i - 1);
                objTypeField.set_ValueLong(lngLabelRecord, (int)ALPHA_LABEL_TYPEitemValues.DSDBM_ALPHA_LABEL_TYPE_STATUS);
                // Links the new label with the one before it in the same run, both ways, using
                // zero-based numbers.
                if (lngPrevRec != -1)
                {
                    objPrevField.set_ValueLong(lngLabelRecord, lngPrevRec - 1);
                    objNextField.set_ValueLong(lngPrevRec, lngLabelRecord - 1);
                }
                // The run ends at the last record, or when the next record's unconverted ID
                // differs from this record's original ID, which is lngNet + 1. Ending a run joins
                // its first and last labels into a ring. For example, networks 1, 1, 2 give labels
                // A and B linked to each other both ways, and label C whose next and previous both
                // point at itself.
                if (i == objStatField.RecordCount)
                {
                    objPrevField.set_ValueLong(lngFirstRec, lngLabelRecord - 1);
                    objNextField.set_ValueLong(lngLabelRecord, lngFirstRec - 1);
                }
                else if (objStatNetID.get_ValueLong(i + 1) != lngNet + 1)
                {
                    objPrevField.set_ValueLong(lngFirstRec, lngLabelRecord - 1);
                    objNextField.set_ValueLong(lngLabelRecord, lngFirstRec - 1);

                    // Resetting both markers makes the next record start a new ring and a new
                    // network label reference.
                    lngFirstRec = -1;
                    lngPrevRec = -1;
                }
                else
                {
                    lngPrevRec = lngLabelRecord;
                }
            }
        }

        /// <summary>
        /// Happens after the read
        /// </summary>
        /// <param name="objTier"></param>
        public void OnPostRead(Itier objTier)
        {
            // Without a trunked network there is nothing to convert or show, so the items are left
            // as read.
            if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider))
                return;

            var objCurrentProvider = objTier.CurrentProvider;

            var objStatItem = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES];
            var objStatNetItem = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL];
            var objLabelField = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_ALPHA_LABEL].Fields[DSDBM_ALPHA_LABEL_itemFields.DSDBM_ALPHA_LABEL_LABEL]; // label set
            // The networks item's first record gives the ID tracker of the network that the view
            // shows after loading.
            var lngNetRec = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);
            var objCallLabel = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_CALL_LABEL_REF];
            var objStatMsg = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSG];
            var objStatID = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_IDTRACKER];
            var objItemID = objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSGS_NETWORK_ID];

            // set label
            for (var lngRec = 1; lngRec <= objStatItem.RecordCount; lngRec++)
            {
                // Set the status message name
                objStatMsg.set_ValueString(lngRec,
                                           objLabelField.get_ValueString(objCallLabel.get_ValueLong(lngRec) + 1));
                // Set the id to be the status value
                objStatID.set_ValueLong(lngRec, objStatItem.Fields[DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_VALUE].get_ValueLong(lngRec));

                // Network ids are stored offset by one
                objItemID.set_ValueLong(lngRec, objItemID.get_ValueLong(lngRec) + 1);
            }
            // The view is emptied before copying, so only the filtered network's records end up in
            // it.
            objStatNetItem.EmptyItem(true);
            objStatItem.CopyToItemByFilterLong(objStatNetItem, "DSDBM_MPT_STATUS_MSGS_NETWORK_ID", lngNetRec);
        }


        /// <summary>
        /// Gets called by screen coding triggered by the field
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="strValue">
        /// </param>
        /// <param name="lngRec">
        /// </param>
        /// <returns>
        /// </returns>
        public bool OnChangeStatusMsg(Itier objTier, string strValue, int lngRec)
        {
            // The new name is checked against the MSG field of the virtual item, together with the
            // record being edited. Only names shown for the current network take part in the
            // check.
            if (!TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL],
                                                                        DSDBM_MPT_STATUS_MESSAGES_itemFields.DSDBM_MPT_STATUS_MSG,
                                                                        strValue,
                                                                        lngRec))
            {
                objTier.Messenger.MsgBox(Resources.TheStatusMessageMustBeUniqueWithinTheSetOfStatusMessagesForThisMptNetworkPleaseEnterADifferentMessag, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Gets called by screen coding triggered by the field
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="lngNewValue"></param>
        /// <param name="lngRecordNr"></param>
        /// <returns></returns>
        public bool OnChangeDispQueueReqStatus(Itier objTier, dsdbm_enable_t lngNewValue, int lngRecordNr)
        {

            string strMsg;
            int[] objResultArray = null;
            // Fetched first because the GPS check below compares the status value with this
            // ceiling.
            var lngMaxStatMsg = GetMaxStatusMessageId(objTier.CurrentProvider);
            var blnProceed = true;

            // Only clearing the setting is checked. Turning it on widens the allowed range, so the
            // method returns true.
            if (lngNewValue == dsdbm_enable_t.DSDBM_ENABLE_OFF)
            {
                // Check the GPS status value first
                var objCurrentProvider = objTier.CurrentProvider;
                // Get network ID for current network
                var lngNet = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
                // When GPS status polling is on and its status value is 0 or the ceiling, the
                // setting can't be cleared, because those two values become reserved. The user is
                // warned and the change is refused.
                if (objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_DATA_PARAMETERS].Fields["DSDBM_MPT_AVL_STATUS_POLL"].get_ValueLong(lngNet) == 1
                    && (objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_DATA_PARAMETERS].Fields["DSDBM_MPT_AVL_STATUS_VALUE"].get_ValueLong(lngNet) == 0
                         | objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_DATA_PARAMETERS].Fields["DSDBM_MPT_AVL_STATUS_VALUE"].get_ValueLong(lngNet) == lngMaxStatMsg)) // max status is no longer valid for this
                {
                    strMsg = Resources
                        .CannotUncheck_Tk0_If_Tk1_GpsHasValueOf0Or_Tk2_;
                    var lis1abel = objTier.Messenger.GetFieldLabel("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS");
                    var lis2abel = objTier.Messenger.GetFieldLabel("DSDBM_MPT_AVL_STATUS_VALUE");
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, lis1abel, lis2abel, lngMaxStatMsg.ToString());
                    return false;
                }
            }

            // Now check the status messages
            int[] lngFieldValues = { 0, GetMaxStatusMessageId(objTier.CurrentProvider) };
            // One or more Status Messages will be deleted if we proceed
            if (lngNewValue == dsdbm_enable_t.DSDBM_ENABLE_OFF &&
                objTier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL].GetMatchingValuesListLong(
                    "DSDBM_MPT_STATUS_IDTRACKER", lngFieldValues, ref objResultArray))
            {
                // GetMatchingValuesListLong returns true when any view record holds value 0 or the
                // ceiling, and fills objResultArray with the numbers of those records. The records
                // are only deleted after the user agrees.
                strMsg = Resources
                    .IfYouProceedTheStatusValues0And_Tk0_WillBeDeletedFromTheStatusMessagesGridDoYouWishToProceed;
                var proceed = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information,
                    GetMaxStatusMessageId(objTier.CurrentProvider).ToString());
                if (proceed == MsgBoxResult.Yes)
                {
                    // Deletes in reverse order, so with an ascending list each deletion leaves the
                    // record numbers still waiting to be deleted unchanged.
                    foreach (var lngRecord in objResultArray.Reverse())
                    {
                        ((IPartitionReader)objTier.CurrentProvider).Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL].DeleteRecord(lngRecord);
                    }

                    // The status grid is refreshed so the deleted rows disappear.
                    objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_STATUS_IDTRACKER");
                }
                else
                {
                    blnProceed = false;
                }

            }




            // False means the user declined, and the caller should reject the change.
            return blnProceed;
        }


        /// <summary>
        ///   Gets called before the add field of the status messages tab is actually added
        /// </summary>
        /// <returns>
        /// </returns>
        public bool CanAddStatusMsg(Itier objTier)
        {
            var objCurrentProvider = objTier.CurrentProvider;

            // Get the MPT Network that is active
            var lngNet = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            // Runs before a row is added, so RecordCount is the count before the add. With the
            // setting on, adding is allowed up to ceiling + 1 records. For example, with a ceiling
            // of 31, adding is allowed while the count is 31 or less, which gives at most 32
            // records for values 0 to 31.
            var blnAdd = objTier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL].RecordCount <= GetMaxStatusMessageId(objTier.CurrentProvider);
            if (blnAdd)
            {
                // Display Queued Calls as Status?
                if (objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_CALL_OPTIONS].Fields["DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS"].get_ValueLong(lngNet) == 0)
                {
                    // Fewer Status Messages are allowed if unchecked as the highest value is reserved for Queued Calls
                    blnAdd = objTier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL].RecordCount < GetMaxStatusMessageId(objTier.CurrentProvider) - 1;
                    if (!blnAdd)
                    {
                        var strMsg = Resources.If_Tk0_IsUncheckedThenOnly_Tk1_StatusMessagesAreAllowed;
                        var v1 = objTier.Messenger.GetFieldLabel("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS");
                        var v2 = GetMaxStatusMessageId(objTier.CurrentProvider) - 1;
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, v1, v2.ToString());
                    }
                }
            }
            else
            {
                var strMsg = Resources.Only_Tk0_StatusMessagesAreAllowed;
                // The message shows the number of records allowed, which is ceiling + 1 (for
                // example 32 or 128), not the highest value.
                var v = GetMaxStatusMessageId(objTier.CurrentProvider) + 1;
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, v.ToString());
            }
            return blnAdd;
        }

        /// <summary>
        /// Gets called by screen coding triggered by the field
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="newMPTNetworkID"></param>
        public void OnChangeMPTNetwork(Itier tier, int newMPTNetworkID)
        {
            // Any records in the virtual item are dropped here. Edits to the previous network
            // survive only if they were already copied into the full item, as IsformValid does.
            var statusViewItem = tier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL];
            statusViewItem.EmptyItem(true);

            var allStatusItem = tier.CurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES];
            // Only records whose network ID equals newMPTNetworkID are copied. That value is
            // compared with the stored ID tracker value, not with a record position.
            allStatusItem.CopyToItemByFilterLong(statusViewItem, "DSDBM_MPT_STATUS_MSGS_NETWORK_ID", newMPTNetworkID);

            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_STATUS_MSG");

        }

        /// <summary>
        /// Call from screen coding SaveData() method - Before
        /// Where objtier is an object of type Itier:  I_objtier = Screening.I_objScreen.Tier
        /// </summary>
        /// <param name="objTier">
        /// </param>
        /// <returns>
        /// </returns>
        public bool IsformValid(Itier objTier)
        {
            // put validity checking here - must return True or False
            var objCurrentProvider = objTier.CurrentProvider;

            // The current network position is converted to its ID tracker, because the status
            // records are filtered by that value.
            var lngNet = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            var lngNetTrack = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(lngNet);

            // In this method, objStatView refers to the full status item and objStatItem to the
            // virtual one.
            var objStatView = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES];
            var objStatItem = objCurrentProvider.Items[(int)dsdbmItemsEnum.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL];

            // Remove the current network's records
            objStatView.EmptyItemByFilterLong("DSDBM_MPT_STATUS_MSGS_NETWORK_ID", lngNetTrack, true);

            // Copy display data to underlying items.
            objStatItem.CopyToItem(objStatView);
            // No check here can fail, so the form is always reported as valid.
            return true;
        }
        #endregion Public Methods 
    }
}
