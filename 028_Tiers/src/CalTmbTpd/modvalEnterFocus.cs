/*
 * Handles focus entering a transmitter slider. The five TXDRIVERBIAS controls select a clamp-power
 * slider and return its result, and the four TXPWRDACSLIDER controls select a power-level slider.
 * Any other UIID is passed to the delegate tier's validator.
 */
using System;

using Types;
using Tiers;
using System.Windows.Forms;

namespace Tiers.CalTmbTpd
{
    static class modvalEnterFocus
    {
        public static bool EnterFocusByUIID(string uiid, object value, int recordNumber, ICalTier tier, ICalTier delegateTier)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "TXDRIVERBIAS0":
                case "TXDRIVERBIAS1":
                case "TXDRIVERBIAS2":
                case "TXDRIVERBIAS3":
                case "TXDRIVERBIAS4":
                    // The value is handed over in its string form.
                    return TierSupport.gobjLocalTier.ClampPower.SelectClampPowerSlider(tier, Convert.ToString(uiid), Convert.ToString(value));
                case "TXPWRDACSLIDERVL":
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                case "TXPWRDACSLIDERH":
                    TierSupport.gobjLocalTier.PowerControl.SelectPowerLevelSlider(tier, Convert.ToString(uiid), Convert.ToString(value));
                    break;

                default:
                    return delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber);
            }

            // Reached only by the power-level slider cases.
            return false;
        }
    }
}
