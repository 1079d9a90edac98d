/*
 * Handles a field gaining focus, matched by UIID case-insensitively. The four TX power slider
 * UIIDs select their power level slider, and TX driver bias 0 to 4 select the HPM clamp power
 * slider and return its result. Any other UIID does nothing and returns true.
 */
using System;
using Types;

namespace Tiers.CalTmaTpa
{
    internal static class modvalEnterFocus
    {
        /// <summary>
        /// Entering focus of the specified UIID
        /// </summary>
        /// <param name="uiid">UIID to perform write on focus function with</param>
        public static bool EnterFocusByUIID(string uiid, object value, int recordNumber, ICalTier tier)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "TXPWRDACSLIDERVL":
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                case "TXPWRDACSLIDERH":
                    {
                        modvalCalPwrControl.SelectPowerLevelSlider(tier, Convert.ToString(uiid), Convert.ToString(value));
                        break;
                    }

                case "TXDRIVERBIAS0":
                case "TXDRIVERBIAS1":
                case "TXDRIVERBIAS2":
                case "TXDRIVERBIAS3":
                case "TXDRIVERBIAS4":
                    {
                        return modvalCalHPMClampPower.SelectHPMClampPowerSlider(tier, Convert.ToString(uiid), Convert.ToString(value));
                    }
            }
            return true;
        }
    }
}
