/*
 * Chooses, from a form name compared without regard to case, which calibration routines prepare
 * the radio before that form's test, and in what order. A name that is not listed leaves the radio
 * untouched and raises no error.
 */
using Types;

namespace Tiers.CalTmaTpa
{
    internal static class modvalTestInitialisation
    {
        public static void InitialiseTest(ICalTier tier, string formName)
        {
            switch (formName.ToUpperInvariant())
            {
                case "USRCTLCALAD6521":
                    modValCalAD6521.TestInitialisation(tier);
                    break;
                case "USRCTLCALTCXO":
                case "USRCTLCALVCOMODDEVIATION":
                    modvalCalTcxoVcoModDeviation.TestInitialisation(tier);
                    break;
                // The receiver frequencies and input level are set before the receiver test
                // initialisation runs.
                case "USRCTLCALRECEIVER":
                    modvalCalReceiver.SetReceiverFrequencies(tier);
                    modvalCalReceiver.SetReceiverSigInputLvl(tier);
                    modvalCalReceiver.TestInitialisation(tier);
                    break;
                case "USRCTLCALMUTE":
                    modvalCalMute.TestInitialisation(tier);
                    break;
                // Each final gate bias form initialises the test first, then loads the saved
                // values into that bias's A and D sliders.
                case "USRCTLCALFINALGATEBIAS1":
                    modvalCalFinalBias.TestInitialisation(tier);
                    modvalCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERA");
                    modvalCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERD");
                    break;
                case "USRCTLCALFINALGATEBIAS2":
                    modvalCalFinalBias.TestInitialisation(tier);
                    modvalCalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERA");
                    modvalCalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERD");
                    break;
                // The driver bias current value is loaded before the test initialisation.
                case "USRCTLCALTXDRIVERBIASLIMIT":
                    modvalCalTxDriverBiasLimit.InitialiseCurrentValue(tier);
                    modvalCalTxDriverBiasLimit.TestInitialisation(tier);
                    break;
                case "USRCTLCALTXPOWERCONTROL":
                    modvalCalPwrControl.SetPwrControlFrequencies(tier);
                    modvalCalPwrControl.TestInitialisation(tier);
                    break;
                case "USRCTLCALHPMCLAMPPOWER":
                    modvalCalHPMClampPower.TestInitialisation(tier);
                    break;
                // This variant uses modvalPorCalFinalBias and loads sliders A, C and D, the same
                // modes whose targets its SetStandbyCurrent writes.
                case "USRCTLCALPORFINALGATEBIAS":
                    modvalPorCalFinalBias.TestInitialisation(tier);
                    modvalPorCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERA");
                    modvalPorCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERC");
                    modvalPorCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERD");
                    break;
            }
        }
    }
}
