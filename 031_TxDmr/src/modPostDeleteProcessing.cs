using System.Linq;
using Types;
using XpaCore;

namespace TxDmr
{
    /// <summary>
    /// Follow-up work after a record is deleted, chosen by grid ID.
    /// </summary>
    static class modPostDeleteProcessing
    {
        /// <summary>
        /// Records deleted.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="delegateTier">The tier which holds the validation method to be used.</param>
        /// <param name="provider">Provider object to retrieve the information from.</param>
        /// <param name="gridId">The grid ID.</param>
        /// <param name="uiid">The tier element UIID.</param>
        /// <param name="deletedRecordNumber">The record number.</param>
        /// <returns></returns>
        public static bool RecordDeleted(Itier tier, Itier delegateTier, Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            // True marks the grid as fully handled here; false sends the call on to the shared
            // delete processing.
            bool result = true;

            switch (gridId)
            {
                case "grdDmrNetworkId":
                    TierSupport.gobjLocalTier.Acquisition.UpdateAcquisitionDataOnUi(provider, tier.Messenger);
                    return true;
                case "MptPresetCalls":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS);
                    return true;
                case "Matrix.Assignment":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS);
                    return true;
                case "Matrix.Zone":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES);
                    return true;
                    case "Matrix.Workgroup":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS);
                        return true;
                case "WirelessHeadsetDevices":
                    {
                        return true;
                    }
                case "MDC1200":

                    // MDC1200 runs the shared delete processing first, then the tier-specific
                    // step; because result stays true, the final line does not run the shared step
                    // a second time.
                    delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);

                    MDC1200 tier31MDC1200Signalling =
                        TierSupport.gobjLocalTier.MDC1200;
                    tier31MDC1200Signalling.PostDeleteMDC1200SignallingSystem(tier);

                    break;
                case "DmrTier2":
                    {
                        return true;
                    }
                default:
                {
                    result = false;
                    break;
                }
            }

            // Handled grids, MDC1200 included, return true here, as do the explicit return true
            // cases; only unknown grids reach the shared handler and use its result.
            return !result ? delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber) : true;
        }
    }
}
