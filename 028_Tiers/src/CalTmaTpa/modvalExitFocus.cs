/*
 * Handles a field losing focus, matched by UIID case-insensitively. Each listed slider UIID ends
 * its Phoenix slider, and the four TX power sliders may also set the forward power control points.
 * Every path returns true, including unlisted UIIDs, which do nothing.
 */
using System;
using Microsoft.VisualBasic;
using Types;

namespace Tiers.CalTmaTpa
{
    internal static class modvalExitFocus
    {
        /// <summary>
        /// Default exit focus function, call the applicable DisableTest function for each form
        /// </summary>
        /// <param name="uiid">UIID to perform exit on focus event from</param>
        public static bool ExitFocusByUIID(Itier tier, string uiid, object value, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "TXDRIVERBIAS":
                    {
                        tier.Messenger.EndPhoenixSlider(uiid);
                        break;
                    }

                case "BIAS1DACSLIDERA":
                case "BIAS1DACSLIDERD":
                case "BIAS2DACSLIDERA":
                case "BIAS2DACSLIDERD":
                    {
                        tier.Messenger.EndPhoenixSlider(uiid);
                        break;
                    }

                case "BIAS1DACSLIDERC":
                    {
                        tier.Messenger.EndPhoenixSlider(uiid);
                        break;
                    }

                case "TXPWRDACSLIDERVL":
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                case "TXPWRDACSLIDERH":
                    {
                        tier.Messenger.EndPhoenixSlider(uiid);
                        // The slider is ended first in every case. The control points are then set
                        // only while modvalCalPwrControl.ControlPointsSet is false.
                        if (!modvalCalPwrControl.ControlPointsSet)
                            modvalCalPwrControl.SetFwdPowerControlPoints(tier, uiid);
                        break;
                    }
            }
            return true;
        }
    }
}
