/*
 * Runs follow-up work after a record is deleted from a grid, choosing the work by the grid ID
 * string. Each grid listed in the switch gets a local handler through TierSupport.gobjLocalTier
 * and returns true. Any other grid goes to the delegate tier's ProviderOwner, and its result is
 * returned unchanged. Grids that feed 16-way selector assignments have those combo values
 * reassigned so that they no longer offer the deleted entry.
 */
using Tiers.CommonTierBase;
using Types;

namespace Tiers.TxDmr
{
    static class TxDmrPostDeleteProcessing
    {
        public static bool RecordDeleted(Itier tier, Itier delegateTier, Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            bool fieldRestricted = false;
            bool simpleCompleted = true;
            // A listed case returns before the code after the switch; only the default path
            // reaches it.
            switch (gridId)
            {
                case "grdDmrNetworkId":
                    TierSupport.gobjLocalTier.Acquisition.UpdateAcquisitionDataOnUi(provider, tier.Messenger);
                    return true;
                case "MptPresetCalls":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, Garteno.DataSchema.iohp_portable16WayAssignment_t.iohp_p16wa_Status);
                    return true;
                case "Matrix.Assignment":
                    // This case casts a number to the assignment enum instead of naming a member,
                    // so the value passed is exactly that number.
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, (Garteno.DataSchema.iohp_portable16WayAssignment_t)3);
                    return true;
                case "Matrix.Zone":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, Garteno.DataSchema.iohp_portable16WayAssignment_t.iohp_p16wa_Scan_Zone);
                    return true;
                case "Matrix.Workgroup":
                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, Garteno.DataSchema.iohp_portable16WayAssignment_t.iohp_p16wa_Workgroup);
                    return true;
                case "WirelessHeadsetDevices":
                    TierSupport.gobjLocalTier.Bluetooth.PostDeleteProcessing(provider);
                    return true;
                case "MDC1200":
                    // MDC1200 runs the delegate delete processing itself, then returns true as
                    // handled, so the delegate is not called a second time.
                    delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
                    TierSupport.gobjLocalTier.MDC1200.PostDeleteMDC1200SignallingSystem(tier);
                    return true;
                case "DmrTier2":
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.OnPostDeleteProcessing(provider, deletedRecordNumber);
                    return true;
                default:
                    // Marking the work as not done here sends the request to the delegate below.
                    simpleCompleted = false;
                    break;
            }

            if (!simpleCompleted)
            {
                // The delegate decides the result for grids that have no local handling.
                return delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
            }

            return fieldRestricted;
        }
    }
}
