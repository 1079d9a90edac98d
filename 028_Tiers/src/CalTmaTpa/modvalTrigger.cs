/*
 * Dispatches a trigger ID, compared without regard to case, to the calibration action it names,
 * and reports whether the ID was recognised.
 */
using System;
using Types;

namespace Tiers.CalTmaTpa
{
    static class modvalTrigger
    {
        public static bool ExecuteByTriggerID(string strTriggerID, ICalTier tier)
        {
            // Starts true and only the default branch clears it, so a false result means no action
            // ran.
            bool blnIsTriggerHandled = true;

            switch (strTriggerID.ToUpperInvariant())
            {
                case "CALIBRATETCXO":
                    modvalCalTcxoVcoModDeviation.CalibrateTCXO(tier);
                    break;
                case "CALIBRATEVCOMODDEVIATION":
                    modvalCalTcxoVcoModDeviation.CalibrateVCOModDeviation(tier);
                    break;
                case "CALIBRATEAD6521VOLTREF":
                    modValCalAD6521.CalibrateAD6521VoltageRef(tier);
                    break;
                case "CALIBRATERECEIVER":
                    modvalCalReceiver.CalibrateReceiver(tier);
                    break;
                case "CALIBRATEMUTE":
                    modvalCalMute.CalibrateMute(tier);
                    break;
                case "SETTXDRIVERBIASLIMIT":
                    modvalCalTxDriverBiasLimit.SetStandbyCurrent(tier);
                    break;                                                      
                // The two bias standby-current triggers reuse one routine with bias number 1 or 2;
                // the POR trigger exists only for bias 1.
                case "SETBIAS1STANDBYCURRENT":
                    modvalCalFinalBias.SetStandbyCurrent(tier, 1);
                    break;
                case "SETBIAS2STANDBYCURRENT":
                    modvalCalFinalBias.SetStandbyCurrent(tier, 2);
                    break;
                case "SETPORBIAS1STANDBYCURRENT":
                    modvalPorCalFinalBias.SetStandbyCurrent(tier, 1);
                    break;
                case "CALIBRATEMOVESENSE":
                    modvalCalMoveSense.PerformPortableMoveSenseTest(tier);
                    break;
                // An unknown ID throws nothing; it only returns false.
                default:
                    blnIsTriggerHandled = false;
                    break;
            }

            return blnIsTriggerHandled;
        }
    }
}
