using System.Linq;
using Types;
using XpaCore;

namespace TxDmr
{
    /// <summary>
    /// Writes values entered on screen back to the database, chosen by the field's MappingID.
    /// </summary>
    static class modTransformFromUI
    {
        /// <summary>
        /// Transform called from shared build wrapper. The method must retrieve the int value
        ///    in a UI friendly format (string) and set the value in the database.
        ///    The 'field' contains the mappingid to help identify the required value. 
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="provider">Provider object to retrieve the information from.</param>
        /// <param name="field">The database field.</param>
        /// <param name="recordNumber">The record number as identified by the grid.</param>
        /// <returns></returns>
        public static bool TransformFromUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
          switch (field.MappingID)
            {
                case (int)tDmrTierId.TierDmrLoneWorker:
                    TierSupport.gobjLocalTier.LoneWorker.TransformFromUi(provider, field.UIID, recordNumber);
                    return true;

                // For this MappingID the on-screen value is not converted; the record's
                // birdie-channel flag is set instead.
                case (int) tDmrTierId.Birdies:
                    TierSupport.gobjLocalTier.Birdie.SetIsBirdieChannel(provider, recordNumber);
                    return true;
                
                // These MappingIDs are claimed as handled with no conversion, so the caller does
                // not apply its default one.
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMemebership_ScanGroupList:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMembership_ZoneNameList:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupWorkgroup_ScanGroup:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMembership_WorkgroupList:
                case (int)tDmrTierId.Tier_TxDmr_TrunkedChannelProfiles:
                    return true;
                default:
                    return false;
            }

        }
    }
}
