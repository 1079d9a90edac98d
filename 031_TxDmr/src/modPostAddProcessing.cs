/*
 * Runs tier-specific follow-up after a grid gets a new record, either appended (CheckAddedRecord)
 * or inserted at a given row (CheckInsertedRecord). Each method switches on the grid ID and hands
 * off to a handler on TierSupport.gobjLocalTier; some grids also call the delegate tier's shared
 * ProviderOwner processing. UI updates on field change are turned off for the duration and
 * restored in a finally block, so the many field writes do not each refresh the UI. Both return
 * false for grids they do not handle.
 */
using System.Linq;
using XpaCore;
using Types;

namespace TxDmr
{
    /// <summary>
    /// Static entry points only; no fields.
    /// </summary>
    static class modPostAddProcessing
    {
        /// <summary>
        /// Checks individual partition added records for errors and warnings.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="delegateTier">The tier which holds the validation method to be used.</param>
        /// <param name="provider">Provider object to retrieve the information from.</param>
        /// <param name="gridId">The grid UIID.</param>
        /// <returns>true if the functionality was implement, false otherwise.</returns>
        public static bool CheckAddedRecord(Itier tier, Itier delegateTier, Iprovider provider, string gridId)
        {
            // The saved flag is restored in the finally block however the switch exits, including
            // through an exception.
            bool prevUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
            try
            {
                // Turned off before any handler runs, so field writes made while initialising the
                // new record do not each refresh the UI.
                tier.CurrentProvider.UpdateUIOnFieldChange = false;

                // Most cases return true straight away. Only the preset-calls case can break out
                // of the switch.
                switch (gridId)
                {
                    #region Cross-Network Digital Features

                    // This handler gets the grid ID along with both tiers.
                    case "Trunked Networks":
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnPostAddTrunkedNetwork(tier, delegateTier, gridId);
                        return true;
                #endregion

                    #region TrunkedChannels
                    case "TrunkedChannels":
                    
                        // A record number of -1 marks an appended record. The insert path below
                        // calls the same method with the real row number.
                        TierSupport.gobjLocalTier.TrunkedChannels.OnAddTrunkedChannel(provider, -1);
                        return true;

                    #endregion

                    #region  DMR Network Identity
                    case "grdDmrNetworkId":
                        TierSupport.gobjLocalTier.NetworkIdentity.OnAddDmrNetworkIdRecord(provider);
                        return true;
                    #endregion

                    #region grdDmrAcqAuth
                
                    case "grdDmrAcqAuth":
                        TierSupport.gobjLocalTier.Acquisition.OnAddDmrAcquisitionAuthRecord(provider);
                        return true;

                    #endregion

                    #region grdDmrSitePref

                    case "grdDmrSitePref":
                        TierSupport.gobjLocalTier.Acquisition.OnAddDmrSitePreferenceRecord(provider);
                        return true;

                    #endregion

                    #region TrunkedChannelProfiles

                    case "TrunkedChannelProfiles":
                        // Same -1 convention as the trunked channels case. CheckInsertedRecord
                        // passes the inserted row instead.
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnAddTrunkedChannelProfile(tier, -1);
                        return true;
                    #endregion

                    #region New Changes for leftOver UI's

                    case "RemoteUpdateProfiles":
                    {
                        TierSupport.gobjLocalTier.RemoteUpdate.OnAddRemoteUpdateProfile(tier);
                        return true;
                    }

                    #endregion

                    #region MPT1327 Fleet

                    case "MPT1327FleetRangeDefinition":
                    {
                       var idAnalysisTierFleetIdObj = TierSupport.gobjLocalTier.FleetIdentity;

                        idAnalysisTierFleetIdObj.OnPostAddMPT1327FleetRange(tier, provider);
                        return true;
                    }

                    #endregion

                    #region DMR WG

                    case "Matrix.Assignment":
                        TierSupport.gobjLocalTier.DmrAssignments.PostAddProcessing(provider);
                        return true;


                    #endregion
                        
                    #region 16 Way MPT Preset Calls and other shared calls + DMR combos

                    case "MptPresetCalls":
                        // The shared delegate processing runs first. The 16-way preset assignments
                        // are refreshed only when it returns true; otherwise the case breaks out
                        // and the method returns false.
                        if (delegateTier.ProviderOwner.PostAddProcessing(provider, gridId))
                        {
                            TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS);
                            return true;
                        }

                        break;
                    #endregion

                    case "GroupMembershipWorkgroupAssignments":

                       // Unlike most cases, the handler's own result is returned, so a false from
                       // it reports the grid as unhandled.
                       return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PostAddProcessing(provider);

                    #region GroupAddressTrunking
                    case "GroupAddressTrunking":

                        return TierSupport.gobjLocalTier.RadioUnitId.PostAddProcessingGroupMembership(provider);
                    #endregion

                        #region BT_Devices
                    case "WirelessHeadsetDevices":
                        // Also returns the handler's result, and passes the messenger so the
                        // handler can talk to the user.
                        return TierSupport.gobjLocalTier.Bluetooth.PostAddProcessingBluetoothDevice(provider, tier.Messenger);
                    #endregion


                    #region MDC1200
                    case "MDC1200":

                        // The order matters: shared processing for this grid, then a new record
                        // appended to item 26, then shared processing under the grid name
                        // "ANILists" for that record, and finally the signalling-system
                        // processing. The result of the shared calls is ignored here.
                        delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);

                        ((IPartitionReader)provider).Items[26].AddRecord();

                        delegateTier.ProviderOwner.PostAddProcessing(provider, "ANILists");

                        MDC1200 tier31MDC1200Signalling =
                            TierSupport.gobjLocalTier.MDC1200;
                        tier31MDC1200Signalling.PostAddProcessingMDC1200SignallingSystem(provider);

                        // Fires only when the add above left exactly one record in item 26. For
                        // example, after the first add the count is 1 and the grid is refreshed;
                        // on later adds the count is 2 or more and no refresh is made.
                        if (((IPartitionReader)provider).Items[26].RecordCount ==
                            1)
                        {
                            // UI updates are switched back on just before the refresh. The finally
                            // block still puts back the value saved on entry.
                            tier.CurrentProvider.UpdateUIOnFieldChange = true;
                            tier.Messenger.RefreshGridByUIID(
                                "DSDBM_MDC_VIRTUAL_ANI_ID_HEX");
                        }

                        return true;
                    #endregion

                    #region DMR Conventional Profiles
                    case "DmrTier2":
                        
                        var conventionalProfilesPage = TierSupport.gobjLocalTier.DmrConventionalProfiles;
                       
                        // The messenger is passed so the conventional-profiles handler can report
                        // to the UI.
                        conventionalProfilesPage.OnPostAddProcessing(provider, tier.Messenger);

                        return true;
                    #endregion

                    case "DmrEncryptionKeys":
                        TierSupport.gobjLocalTier.DmrEncryption.PostAddProcessing(provider);
                    
                    return true;

                    #region WifiProfiles
                    case "WifiProfiles":
                        // Counted as handled, with no post-add work for this grid.
                        return true;

                    #endregion

                    default:
                        // Unknown grids return false so the caller can use its own handling; the
                        // finally block still restores the flag.
                        return false;
                    }

                // Reached only when the preset-calls shared processing returns false.
                return false;
                }
            finally
            {
                provider.UpdateUIOnFieldChange = prevUpdateUIOnFieldChange;
            }
        }

        /// <summary>
        /// Checks the specified inserted record for errors and warnings.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="delegateTier">The tier which holds the validation method to be used.</param>
        /// <param name="provider">Provider object to retrieve the information from.</param>
        /// <param name="gridId">The grid UIID.</param>
        /// <param name="recordNr">The record number.</param>
        /// <returns></returns>
        public static bool CheckInsertedRecord(Itier tier, Itier delegateTier, Iprovider provider, string gridId, int recordNr)
        {
            // Here the flag is saved from tier.CurrentProvider, the same object it is set on and
            // restored to.
            var prevUpdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                // Grids handled only on append, such as the network identity grid, fall to default
                // here and return false.
                switch (gridId)
                {
                    #region Cross-Network Digital Features

                    case "Trunked Networks":
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnPostRepeatTrunkedNetwork(tier, delegateTier, gridId, recordNr);
                        return true;

                    #endregion

                    #region TrunkedChannels
                    case "TrunkedChannels":

                        TierSupport.gobjLocalTier.TrunkedChannels.OnAddTrunkedChannel(provider, recordNr);
                        return true;
                    #endregion

                    #region grdDmrAcqAuth
                    // Both acquisition grids fall through to return true with no insert work,
                    // which keeps them reported as handled.
                    case "grdDmrAcqAuth":
                    #endregion
                    #region grdDmrSitePref
                    case "grdDmrSitePref":
                    #endregion

                        return true;


                    #region TrunkedChannelProfiles

                    case "TrunkedChannelProfiles":
                        // Same handler as the append path, given the inserted row instead of -1.
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnAddTrunkedChannelProfile(tier, recordNr);
                    return true;
                    #endregion

                    #region WifiProfiles
                    case "WifiProfiles":
                    {
                        // Reads the operation mode of the inserted row from item 242 so it can be
                        // checked against the tier's wifi validation.
                        Types.IdbItem wifiProfilesItem = ((IPartitionReader)provider).Items[242];

                        var curOperatingMode = (dsdbm_wifiConnectionMode_t)wifiProfilesItem.Fields["DSDBM_WIFI_OPERATION_MODE"].get_ValueLong(recordNr);

                        // If the Wi-Fi handler rejects the current mode for this row, the field is
                        // overwritten with 1 so the inserted record does not keep a value it
                        // rejected.
                        if (!TierSupport.gobjLocalTier.Wifi.ValidateByUIID(tier, "DSDBM_WIFI_OPERATION_MODE", recordNr, curOperatingMode))
                            wifiProfilesItem.Fields["DSDBM_WIFI_OPERATION_MODE"].set_ValueLong(recordNr, 1);
                    }
                    return true;

                    #endregion

                    #region Dmr Zones
                    case "Matrix.Zone":
                    {
                        // The matrix sets up the new zone row first. Only then are the 16-way zone
                        // selector assignments refreshed, so they can see that row.
                        TierSupport.gobjLocalTier.Matrix.PostInsertProcessingNewZone(provider, recordNr);

                        TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES );
                    }
                    return true;
                    #endregion

                    #region Dmr Workgroup

                    case "Matrix.Workgroup":
                    {
                        // Same order as zones: set up the workgroup row, then refresh the 16-way
                        // workgroup assignments.
                        TierSupport.gobjLocalTier.Matrix.PostInsertProcessingNewWorkgroup(provider, recordNr);

                        TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS );
                    }
                    return true;
                    #endregion

                    #region Workgroup Subscriptions

                    case "GroupMembershipWorkgroupAssignments":
                    {
                        // Only the subscribed state of the inserted row is reset, and only if the
                        // handler decides it needs to be.
                        TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetSubscribedIfRequired(provider, recordNr);
                        return true;
                    }
                    #endregion

                    default:
                        // Returns false after the finally block restores the flag.
                        return false;
                }
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = prevUpdateUIOnFieldChange;
            }
        }
    }
}
