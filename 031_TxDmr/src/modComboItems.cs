/*
 * Fills a caller-supplied list with the choices for a combo-box field. The field is looked up by
 * its UIID on the provider, and its MappingID picks which handler on the shared local tier
 * (matrix, selectors, subscriptions, workgroups or channel profiles) adds the items. The return
 * value only says whether the mapping ID is handled here. It is not a success flag for the fill: a
 * handled ID with a null list returns true without adding anything.
 */
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;

namespace TxDmr
{
    /// <summary>
    /// Stateless dispatcher. All the state it works on sits in TierSupport.gobjLocalTier and in the
    /// provider that is passed in.
    /// </summary>
    static class modComboItems
    {
        /// <summary>
        /// Get combo items by UIID.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="provider">Provider object to retrieve the information from.</param>
        /// <param name="uiid">The tier element UIID.</param>
        /// <param name="recordNumber">The record number to perform the operation on.</param>
        /// <param name="comboItems">Combo items to populate.</param>
        /// <returns></returns>
        public static bool GetComboItemsByUIID(Itier tier, Iprovider provider, string uiid, int recordNumber , List<string> comboItems)
        {
            // Get the MappingID from the field.
            var field = ((IPartitionReader)provider).get_Field(uiid);
            // The provider must also implement IPartitionReader, or the cast above throws. The
            // field's MappingID, not the UIID, is the switch key, so one handler can serve every
            // field that shares a mapping ID.
            var mappingId = field.MappingID;

            // Every handled case follows one pattern: skip the fill if the list is null, then
            // break to return true. Adding a case means adding a handler call and a break;
            // forgetting the break is a compile error.
            switch (mappingId)
            {

                // The record number is passed through so the handler can build the choices for the
                // row being edited.
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupAssignment:
                
                    // The null guard on the list only skips the fill; the method still reports the
                    // mapping ID as handled.
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetWorkgroupAssignmentNamesForCurrentNetwork(provider, comboItems, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrTalkgroupIndividualTalkgroupPrefix:
                    //
                    // We don't need to implement the select with validation methods for this tier element 
                    // as all the values are preset via System Configurator, and should not change.
                    //
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetIndividualTalkgroupPrefixComboItems(provider, comboItems);
                    break;
            
                // The current record number reaches the handler, so the choices may differ from
                // row to row.
                case (int)tDmrTierId.Tier_TxDmr_Dmr_Network_Scan_Member:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetConventionalChannelOrGroupComboItems(provider, comboItems, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrMatrix_CrossNetworkNetworkList:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetCrossNetworkNetworksComboItems(provider, comboItems);
                    break;

                // This handler takes the record number before the list, unlike most calls here.
                // Keep that argument order when editing the call.
                case (int)tDmrTierId.Tier_TxDmr_CrossNetworkWorkgroupsList:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetCrossNetworkWorkgroupsComboItems(provider, recordNumber, comboItems);
                    break;
            
                // Same argument order as the workgroups case above: provider, record number, then
                // list.
                case (int)tDmrTierId.Tier_TxDmr_DmrMatrix_CrossNetworkZoneList:

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetCrossNetworkZonesComboItems(provider, recordNumber, comboItems);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrTalkgroupManualDialled:
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetIndividualTalkgroupIdentComboItems(provider, comboItems, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrMatrix_Dmr_Tx_Dial_string:
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetDialStrings(provider,comboItems);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_3WaySelectors: // MappingID: 1009

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedSelectors.Get3WayComboItems(provider, comboItems, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_16WaySelectors: // MappingID: 1010

                    // The extra false argument is passed to the 16-way selector handler unchanged.
                    // The 3-way handler above takes no such flag.
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayComboItems(provider, comboItems, recordNumber, false);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_16WayFilters: // MappingID: 1011

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayFilterComboItems(provider, comboItems);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMemebership_ScanGroupList: // MappingID: 1013

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetScanGroupComboItems(provider, comboItems);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMembership_ZoneNameList: // MappingID: 1014

                    // The zones handler also gets the UIID, so it can tell which field is asking.
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetZonesComboItems(provider, comboItems, uiid, recordNumber);
                    break;

                // These two mapping IDs fall through to one handler. It gets the UIID, which lets
                // it tell the two fields apart.
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupWorkgroup_ScanGroup:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMembership_WorkgroupList:
                    
                    if (comboItems != null)
                        TierSupport.gobjLocalTier.DmrWorkgroups.GetWorkgroupsComboItems(provider, comboItems, uiid, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrScanMatrix_Zone_Scan_Member_Num: // MappingID: 1016

                  // Handled by the matrix like the zone and channel lists, and also given the
                  // UIID.
                  if (comboItems != null)
                    TierSupport.gobjLocalTier.Matrix.GetNumComboItems(provider, comboItems, uiid, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_DmrConv_Revert_Channel: // MappingID: 1018

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.Matrix.GetConventionalZoneComboItems(provider, comboItems, recordNumber);
                    break;

                case (int)tDmrTierId.Tier_TxDmr_TrunkedChannelProfiles: // MappingID: 1200

                    if (comboItems != null)
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.GetTrunkedProfileComboItems(provider, comboItems);
                    break;
                
                // Unknown mapping IDs return false and leave the list untouched, so the caller can
                // fall back to other handling.
                default:
                     return false;
            }
                       

            // Reached only by the handled cases through break.
            return true;
        }
    }
}
