using System.Collections.Generic;
using Types;
using Tiers.CalTmaTpa;

namespace Tiers.CalTmbTpd
{
    /// <summary>
    /// The receiver calibration of the TMB/TPD screen (usrctlDigitalCalReceiver). Its fields, steps
    /// and test-mode commands are those of the TMA/TPA receiver calibration, which it runs.
    /// </summary>
    class clsCalReceiver
    {
        public IEnumerable<string> Instructions(ICalTier tier)
        {
            return modvalCalInstructions.ReceiverInstructions();
        }

        public void SetReceiverFrequencies(ICalTier tier)
        {
            modvalCalReceiver.SetReceiverFrequencies(tier);
        }

        public void SetReceiverSigInputLvl(ICalTier tier)
        {
            modvalCalReceiver.SetReceiverSigInputLvl(tier);
        }

        public void TestInitialisation(ICalTier tier)
        {
            modvalCalReceiver.TestInitialisation(tier);
        }

        public bool TestShutdown(ICalTier tier)
        {
            return modvalCalReceiver.TestShutdown(tier);
        }

        public bool ChangeReceiverTestFreq(ICalTier tier, short checkBoxNumber, object value)
        {
            return modvalCalReceiver.ChangeReceiverTestFreq(tier, checkBoxNumber, value);
        }

        public void Calibrate(ICalTier tier)
        {
            modvalCalReceiver.CalibrateReceiver(tier);
        }
    }
}
