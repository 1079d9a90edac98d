/*
 * Keeps one shared set of calibration helper objects for this tier behind a static accessor that
 * creates it on first use. A reset discards the set, so helper state starts fresh on the next
 * access.
 */
using Types;
using System.Windows.Forms;
using Tiers;

namespace Tiers.CalTmbTpd
{
    static class TierSupport
    {
        private static clsLocalTierSupport _obj;
        public static clsLocalTierSupport gobjLocalTier
        {
            get
            {
                // Created on the first read; every later read returns the same instance until a
                // reset.
                return _obj ?? ( _obj = new clsLocalTierSupport()) ;
            }
        }

        public static void ResetLocalTierSupport()
        {
            // After this, the next read of gobjLocalTier builds new helpers, so state kept in
            // them, such as the clamp power slider and receive mode, starts over.
            _obj = null;
        }
    }

    class clsLocalTierSupport
    {
        public clsCalReceiver ReceiverCalibration { get { return _receiver; } }
        public clsClampPower ClampPower { get { return _clampPower; } }
        public clsPowerControl PowerControl { get { return _powerControl; } }
        public clsRampProfiles RampProfiles { get { return _rampProfiles; } }
        public clsCalADC ADCCalibration { get { return _adc; } }
        public clsCalFinalBias CalFinalBias { get { return _finalBias; } }
        public clsTxDriverBiasLimit TxDriverBiasLimit { get { return _txDriverBiasLimit; } }

        /// <summary>
        /// Each helper is created once with its holder, so its state lasts as long as the holder
        /// does.
        /// </summary>
        private clsCalReceiver _receiver = new clsCalReceiver();
        private clsClampPower _clampPower = new clsClampPower();
        private clsPowerControl _powerControl = new clsPowerControl();
        private clsRampProfiles _rampProfiles = new clsRampProfiles();
        private clsCalADC _adc = new clsCalADC();
        private clsCalFinalBias _finalBias = new clsCalFinalBias();
        private clsTxDriverBiasLimit _txDriverBiasLimit = new clsTxDriverBiasLimit();
    }
}
