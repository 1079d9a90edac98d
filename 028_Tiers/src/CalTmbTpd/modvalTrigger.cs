/*
 * Runs a calibration action for a trigger ID, matched upper-cased. The actions are receiver
 * calibration, ADC reference calibration, standby current for final bias stage 1 or 2, and the
 * driver bias limit. Handled triggers always return true, whatever the action did. Other triggers
 * are passed to the delegate tier's validator, which supplies the result.
 */
using Tiers;
using Types;

namespace Tiers.CalTmbTpd
{
    static class modvalTrigger
    {
        public static bool ExecuteByTriggerID(string triggerId, ICalTier tier,  Itier delegateTier, int recordNumber)
        {
            switch (triggerId.ToUpperInvariant())
            {
                case "CALIBRATERECEIVER":
                    TierSupport.gobjLocalTier.ReceiverCalibration.Calibrate(tier);
                    break;
                case "CALIBRATEADCREFERENCE":
                    TierSupport.gobjLocalTier.ADCCalibration.CalibrateADC(tier);
                    break;	
                case "SETBIAS1STANDBYCURRENT":
                    // The second argument selects the bias stage, 1 here and 2 in the next case.
                    TierSupport.gobjLocalTier.CalFinalBias.SetStandbyCurrent(tier, 1);
                    break;	
                case "SETBIAS2STANDBYCURRENT":
                    TierSupport.gobjLocalTier.CalFinalBias.SetStandbyCurrent(tier, 2);
                    break;	
                case "SETTXDRIVERBIASLIMIT":
                    TierSupport.gobjLocalTier.TxDriverBiasLimit.SetStandbyCurrent(tier);
                    break;
                    
				default:
					return delegateTier.Validator.ExecuteByTriggerID(triggerId, recordNumber);
            }

            return true;
        }
    }
}
