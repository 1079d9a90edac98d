using System.Linq;
using Types;
using XpaCore;

namespace TxDmr
{
    /// <summary>
    /// Formats stored values for the grid, chosen by the field's MappingID.
    /// </summary>
    static class modTransformToUI
    {
        /// <summary>
        /// This is the transform to UI functionality called from shared build wrapper. The method must retrieve 
        ///    the int value from the database and set the appropriate string value 
        ///    in the grid. 
        ///    The 'field' contains the mappingid to help identify the required value. 
        /// 
        ///    Note, this function may be created in the wrapper of this build if all
        ///    tiers require this functonality. 
        ///    
        ///    Note however that it is better that if a project does not implement this 
        ///    function to ensure the function does not exist in the wrapper at all, 
        ///    this stops unnecessary calls to the function.       
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="provider">Provider object to retrieve the information from.</param>
        /// <param name="field">The database field.</param>
        /// <param name="recordNumber">The record number as identified by the grid.</param>
        /// <returns></returns>
        public static bool TransformToUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
            switch (field.MappingID)
            {
                case (int)tDmrTierId.TierDmrLoneWorker:
                    TierSupport.gobjLocalTier.LoneWorker.TransformToUi(provider, field.UIID, recordNumber);
                    return true;

                // Claimed as handled with no conversion, so the caller skips its default
                // formatting; unlike the inbound direction, Birdies gets no special work here.
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMemebership_ScanGroupList:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMembership_ZoneNameList:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupWorkgroup_ScanGroup:
                case (int)tDmrTierId.Tier_TxDmr_DmrWorkgroupMembership_WorkgroupList:
                case (int)tDmrTierId.Birdies:
                case (int)tDmrTierId.Tier_TxDmr_TrunkedChannelProfiles:
                    return true;
                default:
                    return false;
            }
        }
    }
}
