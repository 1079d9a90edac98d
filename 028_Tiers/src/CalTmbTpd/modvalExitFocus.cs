/*
 * Handles focus leaving a transmitter slider. Clamp-power sliders hand off to
 * ExitHPMClampPowerSlider. Power-level sliders end the slider session with the messenger and set
 * the forward-power control points if they are not set yet. Other UIIDs go to the delegate tier's
 * validator.
 */
using Tiers;
using Types;

namespace Tiers.CalTmbTpd
{
    static class modvalExitFocus
    {
        //'''<summary>EXIT FOCUS VALIDATION Function is the delegation function when exitFocus happens for the fields in the UI form.
        //''' </summary>
        public static bool ExitFocusByUIID(ICalTier tier, ICalTier delegateTier, string uiid, object value, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "TXDRIVERBIAS0":
                case "TXDRIVERBIAS1":
                case "TXDRIVERBIAS2":
                case "TXDRIVERBIAS3":
                case "TXDRIVERBIAS4":
                    return TierSupport.gobjLocalTier.ClampPower.ExitHPMClampPowerSlider(tier);

                case "TXPWRDACSLIDERVL":
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                case "TXPWRDACSLIDERH":
                    // The slider is ended before any control points are set, and the original
                    // casing of uiid is passed.
                    tier.Messenger.EndPhoenixSlider(uiid);
                    // Skips the setup when the power control already reports its points as set.
                    if (!TierSupport.gobjLocalTier.PowerControl.ControlPointsSet)
                    {
                        TierSupport.gobjLocalTier.PowerControl.SetFwdPowerControlPoints(tier, uiid);
                    }
                    break;
            
                default:
                    return delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
            
            }

            // Reached only by the power-level slider cases, which always report success.
            return true;
        }       
    }
}
