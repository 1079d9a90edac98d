/*
 * Runs follow-up work for a grid after a record is added at the end (CheckAddedRecord) or inserted
 * at a position (CheckInsertedRecord), choosing the work by the grid ID string. Most handlers are
 * reached through the shared object TierSupport.gobjLocalTier, and some cases also call the
 * delegate tier's ProviderOwner first. Both methods turn off UI updates on field change while the
 * handlers run and restore the saved flag in a finally block, so a return from inside the switch
 * still restores it. True means the grid was handled here; false means the grid ID matched
 * nothing, or the preset-call processing failed.
 */
using System.Windows.Forms;
using Garteno.DataSchema;
using Tiers.CommonTierBase;
using Types;

namespace Tiers.TxDmr
{
    static class TxDmrPostAddProcessing
    {
        /// <summary>
        /// Where the insert path passes the real record position, this path passes -1 to the
        /// channel and channel-profile handlers.
        /// </summary>
        public static bool CheckAddedRecord(
            Itier tier, Itier delegateTier, Iprovider provider, string gridId)
        {
            // The flag is saved before the switch so that the finally block can put it back
            // whichever case returns.
            bool updateUIIsEnabled = provider.UpdateUIOnFieldChange;
            bool retVal;
            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;

                switch (gridId)
                {
                    case "Trunked Networks":
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnPostAddTrunkedNetwork(tier, delegateTier, gridId);
                        return true;
                    case "TrunkedChannels":
                        TierSupport.gobjLocalTier.TrunkedChannels.OnAddTrunkedChannel(provider, -1);
                        return true;
                    case "grdDmrNetworkId":
                        TierSupport.gobjLocalTier.NetworkIdentity.OnAddDmrNetworkIdRecord(provider);
                        return true;
                    case "grdDmrAcqAuth":
                        TierSupport.gobjLocalTier.Acquisition.OnAddDmrAcquisitionAuthRecord(provider);
                        return true;
                    case "grdDmrSitePref":
                        TierSupport.gobjLocalTier.Acquisition.OnAddDmrSitePreferenceRecord(provider);
                        return true;
                    case "TrunkedChannelProfiles":
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnAddTrunkedChannelProfile(tier, -1);
                        return true;
                    case "OtapProfiles":
                        TierSupport.gobjLocalTier.Otap.OnAddProfile(tier);
                        return true;
                    case "MPT1327FleetRangeDefinition":
                        TierSupport.gobjLocalTier.FleetIdentity.OnPostAddMPT1327FleetRange(tier, provider);
                        return true;
                    case "Matrix.Assignment":
                        TierSupport.gobjLocalTier.DmrAssignments.PostAddProcessing(provider);
                        return true;
                    case "MptPresetCalls":
                        // The delegate's generic post-add processing runs first, and the Status
                        // combo values are reassigned only when it succeeds; on failure the break
                        // leaves the switch with retVal false.
                        bool success = delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
                        if (success)
                        {
                            TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier,
                                                                                                      iohp_portable16WayAssignment_t
                                                                                                          .
                                                                                                          iohp_p16wa_Status);
                            return true;
                        }
                        break;
                    case "GroupMembershipWorkgroupAssignments":
                        return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.PostAddProcessing(provider);
                    case "GroupAddressTrunking":
                        return TierSupport.gobjLocalTier.RadioUnitId.PostAddProcessingGroupMembership(provider);
                    case "WirelessHeadsetDevices":
                        return TierSupport.gobjLocalTier.Bluetooth.PostAddProcessingBluetoothDevice(provider,
                                                                                                    tier.Messenger);
                    // The delegate is called twice: once for this grid, and once under "ANILists"
                    // for the extra list record added here. The signalling-system handler runs
                    // after both.
                    case "MDC1200":
                        {
                        delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
                        //This one record has two lists of MDC1200 ANI's to configure, so we add one more record for that
                        provider.Items[(int)iohp_database_t.iohp_DSDBMData_ANILists].AddRecord();
                        delegateTier.ProviderOwner.PostAddProcessing(provider, "ANILists");
                        TierSupport.gobjLocalTier.MDC1200.PostAddProcessingMDC1200SignallingSystem(provider);

                        // The virtual ANI grid is refreshed only when the ANI list holds exactly
                        // one record after the add, and UI updates are turned on for that refresh;
                        // the finally block still restores the saved flag afterwards.
                        if (provider.Items[(int)iohp_database_t.iohp_DSDBMData_ANILists].RecordCount == 1)
                        {
                            tier.CurrentProvider.UpdateUIOnFieldChange = true;
                            tier.Messenger.RefreshGridByUIID("DSDBM_MDC_VIRTUAL_ANI_ID_HEX");
                        }
                        return true;
                    }
                    case "DmrTier2":
                        TierSupport.gobjLocalTier.DmrConventionalProfiles.OnPostAddProcessing(provider, tier.Messenger);
                        return true;
                    case "DmrEncryptionKeys":
                        TierSupport.gobjLocalTier.DmrEncryption.PostAddProcessing(provider);
                        return true;
                    // No work is needed for Wi-Fi profiles on an add; the operation-mode filtering
                    // for them runs in CheckInsertedRecord.
                    case "WifiProfiles":
                        return true;
                    // Unknown grids return false, and the finally block restores the flag.
                    default:
                        return false;
                }
                // The only way to reach this line is the break from the preset-call case when the
                // delegate returns false.
                retVal = false;
            }
            finally
            {
                provider.UpdateUIOnFieldChange = updateUIIsEnabled;
            }
            return retVal;
        }
        /// <summary>
        /// Uses the same save, disable and restore pattern as CheckAddedRecord, but with the real
        /// recordNr. Every case returns directly, so no result variable is needed.
        /// </summary>
        public static bool CheckInsertedRecord(
            Itier tier, Itier delegateTier, Iprovider provider, string gridId, int recordNr)
        {
            bool updateUiOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;

                IdbItem wifiItem;
                dsdbm_wifiConnectionMode_t opmode;

                switch (gridId)
                {
                    case "Trunked Networks":
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnPostRepeatTrunkedNetwork(tier, delegateTier, gridId, recordNr);
                        return true;
                    case "TrunkedChannels":
                        TierSupport.gobjLocalTier.TrunkedChannels.OnAddTrunkedChannel(provider, recordNr);
                        return true;
                    // On insert these two grids are reported as handled with no work, while the
                    // add path runs a record handler for each.
                    case "grdDmrAcqAuth":
                    case "grdDmrSitePref":
                        return true;
                    case "TrunkedChannelProfiles":
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnAddTrunkedChannelProfile(tier, recordNr);
                        return true;
                    case "WifiProfiles":
                        //This filters the configuration mode dropdown for newly added networks
                        wifiItem = provider.Items[(int)iohp_database_t.iohp_DSDBMData_WifiProfiles];
                        // The stored operation mode of the inserted record is read as a number and
                        // cast to the connection-mode enum, so it can be checked against what the
                        // variant allows.
                        opmode = (dsdbm_wifiConnectionMode_t)(wifiItem.Fields["DSDBM_WIFI_OPERATION_MODE"].ValueLong[recordNr]);

                        //If the connection mode is not valid for this variant, then set it to Normal
                        if (!TierSupport.gobjLocalTier.Wifi.ValidateByUIID(tier, "DSDBM_WIFI_OPERATION_MODE", recordNr, opmode))
                        {
                            wifiItem.Fields["DSDBM_WIFI_OPERATION_MODE"].ValueLong[recordNr] = (int)dsdbm_wifiConnectionMode_t.dsdbm_wifiNormal;
                        }
                        return true;
                    // Zones and workgroups first get their per-record processing and then have the
                    // matching 16-way selector combo values reassigned, because the new record
                    // adds a choice those combos can offer.
                    case "Matrix.Zone":
                        TierSupport.gobjLocalTier.Matrix.PostInsertProcessingNewZone(provider, recordNr);
                        TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier,
                                                                                                  iohp_portable16WayAssignment_t
                                                                                                      .
                                                                                                      iohp_p16wa_Scan_Zone
                            );
                        return true;
                    case "Matrix.Workgroup":
                        TierSupport.gobjLocalTier.Matrix.PostInsertProcessingNewWorkgroup(provider, recordNr);
                        TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier,
                                                                                                  iohp_portable16WayAssignment_t
                                                                                                      .
                                                                                                      iohp_p16wa_Workgroup);
                        return true;
                    case "GroupMembershipWorkgroupAssignments":
                        // Only the subscription state of the inserted record is reset, and only
                        // when the handler finds it needed.
                        TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetSubscribedIfRequired(provider, recordNr);
                        return true;
                    default:
                        return false;
                }
            }
            finally
            {
                // Here the flag is restored on tier.CurrentProvider, the same object it was read
                // from and cleared on.
                tier.CurrentProvider.UpdateUIOnFieldChange = updateUiOnFieldChange;
            }
        }
    }
}
