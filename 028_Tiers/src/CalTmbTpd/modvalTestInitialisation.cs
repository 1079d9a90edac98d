/*
 * Prepares the calibration test for a form, matched by upper-cased name, by calling the owning
 * local tier component in a fixed order. The receiver and power-control forms set their
 * frequencies first, and the receiver also sets its signal input level, before TestInitialisation
 * runs. The gate bias forms initialise the test and then their A and D DAC sliders. The driver
 * bias-limit form initialises the test and then its current value. Forms not listed get no
 * initialisation and no fallback to a delegate.
 */
using System;

using Tiers;
using Types;


namespace Tiers.CalTmbTpd
{
    static class modvalTestInitialisation
    {
        public static void InitialiseTest(ICalTier tier, string formName)
        {
          switch (formName.ToUpperInvariant())
            {
                case "USRCTLDIGITALCALRECEIVER":
                	 TierSupport.gobjLocalTier.ReceiverCalibration.SetReceiverFrequencies(tier);
                	TierSupport.gobjLocalTier.ReceiverCalibration.SetReceiverSigInputLvl(tier);
                    TierSupport.gobjLocalTier.ReceiverCalibration.TestInitialisation(tier);
                    break;
                case "USRCTLCALHPMCLAMPPOWER":
                    TierSupport.gobjLocalTier.ClampPower.TestInitialisation(tier);
                    break;
                case "USRCTLCALTXPOWERCONTROL":
                    TierSupport.gobjLocalTier.PowerControl.SetPwrControlFrequencies(tier);
                    TierSupport.gobjLocalTier.PowerControl.TestInitialisation(tier);
                    break;
                case "USRCTLCALFINALGATEBIAS1":
                	TierSupport.gobjLocalTier.CalFinalBias.TestInitialisation(tier);
                    // Only the A and D sliders of each bias stage are initialised here; B and C
                    // are left untouched.
                    TierSupport.gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERA");
                	TierSupport.gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERD");
                	break;
                case "USRCTLCALFINALGATEBIAS2":
                	TierSupport.gobjLocalTier.CalFinalBias.TestInitialisation(tier);
                	TierSupport.gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERA");
                	TierSupport.gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERD");
                	break;
                case "USRCTLCALTXDRIVERBIASLIMIT":
                	TierSupport.gobjLocalTier.TxDriverBiasLimit.TestInitialisation(tier);
                	TierSupport.gobjLocalTier.TxDriverBiasLimit.InitialiseCurrentValue(tier);
                	break;
            }
        }
    }
}
